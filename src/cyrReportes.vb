Imports CrystalDecisions.CrystalReports.Engine
' Report classes of the engine, one per report of frmAud_ImpReportes; their layouts are missing art.

Public Class cyrVtaTotDia
    Inherits ReportClass
End Class

''' <summary>
''' The class declares no members, so an instance behaves exactly like a plain ReportClass. Only its
''' type name sets it apart from the other reports here.
''' </summary>
Public Class cyrVtaTotDiaGraf
    Inherits ReportClass
End Class

''' <summary>
''' None of these classes overrides anything, so a member added to one of them affects only that
''' report and none of the others.
''' </summary>
Public Class cyrVtaAnual
    Inherits ReportClass
End Class

Public Class cyrVtaAnualConc
    Inherits ReportClass
End Class

Public Class cyrVtaAnualConcGraf
    Inherits ReportClass
End Class

''' <summary>
''' A numbered suffix makes a separate type. cyrVtaAnualConcGraf2 derives directly from ReportClass
''' and inherits nothing from cyrVtaAnualConcGraf.
''' </summary>
Public Class cyrVtaAnualConcGraf2
    Inherits ReportClass
End Class

Public Class cyrGrupos
    Inherits ReportClass
End Class

Public Class cyrSelecciones
    Inherits ReportClass
End Class

Public Class cyrInsumos
    Inherits ReportClass
End Class

Public Class cyrInsumosSolPre
    Inherits ReportClass
End Class

Public Class cyrInsumos2
    Inherits ReportClass
End Class

Public Class cyrInsumosSolPre2
    Inherits ReportClass
End Class

Public Class cyrBasicos
    Inherits ReportClass
End Class

Public Class cyrBasicoRecetas
    Inherits ReportClass
End Class

Public Class cyrBasicos2
    Inherits ReportClass
End Class

Public Class cyrBasicoRecetas2
    Inherits ReportClass
End Class

''' <summary>
''' cyrBasicoRecetas3 and cyrBasicoRecetas4 have the same empty body as cyrBasicoRecetas2, so
''' nothing in the code distinguishes them except their names.
''' </summary>
Public Class cyrBasicoRecetas3
    Inherits ReportClass
End Class

Public Class cyrBasicoRecetas4
    Inherits ReportClass
End Class

Public Class cyrSubCta
    Inherits ReportClass
End Class

Public Class cyrEdoResAnu
    Inherits ReportClass
End Class

Public Class cyrEdoResGraf1
    Inherits ReportClass
End Class

Public Class cyrEdoResGraf2
    Inherits ReportClass
End Class

Public Class cyrSitFinGraf2
    Inherits ReportClass
End Class

''' <summary>
''' Because no class overrides a base member, any behavior these reports have comes from ReportClass
''' and changes for all of them together.
''' </summary>
Public Class cyrBalGrlC
    Inherits ReportClass
End Class

Public Class cyrAlmacen
    Inherits ReportClass
End Class

Public Class cyrRecetasVerificar
    Inherits ReportClass
End Class

Public Class cyrRecetasVerificar2
    Inherits ReportClass
End Class

Public Class cyrAuditoria
    Inherits ReportClass
End Class

Public Class cyrFecSup
    Inherits ReportClass
End Class

Public Class cyrGrafFecSup
    Inherits ReportClass
End Class

Public Class cyrGrafFecSup2
    Inherits ReportClass
End Class

Public Class cyrFecCat
    Inherits ReportClass
End Class

Public Class cyrGrafFecCat
    Inherits ReportClass
End Class

Public Class cyrGrafFecCat2
    Inherits ReportClass
End Class

Public Class cyrFecSub
    Inherits ReportClass
End Class

Public Class cyrGrafFecSub
    Inherits ReportClass
End Class

Public Class cyrGrafFecSub2
    Inherits ReportClass
End Class

Public Class cyrFecPlu
    Inherits ReportClass
End Class

Public Class cyrGrafFecPlu
    Inherits ReportClass
End Class

Public Class cyrGrafFecPlu2
    Inherits ReportClass
End Class

''' <summary>
''' cyrFecPlu1 and cyrFecPluc1 differ by one letter in their names only. Both are empty ReportClass
''' subclasses, so using one where the other is meant still compiles.
''' </summary>
Public Class cyrFecPlu1
    Inherits ReportClass
End Class

Public Class cyrFecPluc1
    Inherits ReportClass
End Class

Public Class cyrFecPlu2
    Inherits ReportClass
End Class

Public Class cyrFecPluc2
    Inherits ReportClass
End Class

Public Class cyrFecPlu3
    Inherits ReportClass
End Class

Public Class cyrFecPluc3
    Inherits ReportClass
End Class

Public Class cyrFecPluc4
    Inherits ReportClass
End Class

''' <summary>
''' cyrExistencias, cyrExistencias2 and the two Zro variants below are four unrelated types, and
''' each derives straight from ReportClass.
''' </summary>
Public Class cyrExistencias
    Inherits ReportClass
End Class

Public Class cyrZonas
    Inherits ReportClass
End Class

Public Class cyrGpoIng
    Inherits ReportClass
End Class

Public Class cyrGpoCom
    Inherits ReportClass
End Class

Public Class cyrExistencias2
    Inherits ReportClass
End Class

Public Class cyrProveedores
    Inherits ReportClass
End Class

Public Class cyrProveedores2
    Inherits ReportClass
End Class

Public Class cyrClientes
    Inherits ReportClass
End Class

Public Class cyrClientes2
    Inherits ReportClass
End Class

Public Class cyrRotacion
    Inherits ReportClass
End Class

Public Class cyrRotacion2
    Inherits ReportClass
End Class

Public Class cyrInvFisicoAnual
    Inherits ReportClass
End Class

Public Class cyrInvFisicoAnualImp
    Inherits ReportClass
End Class

Public Class cyrCtoVtaAnu
    Inherits ReportClass
End Class

Public Class cyrCtoVtaMes
    Inherits ReportClass
End Class

Public Class cyrCtoVenAnual
    Inherits ReportClass
End Class

Public Class cyrCtoVtaGraf
    Inherits ReportClass
End Class

Public Class cyrLocs
    Inherits ReportClass
End Class

Public Class cyrExistenciasZro
    Inherits ReportClass
End Class

Public Class cyrExistencias2Zro
    Inherits ReportClass
End Class

Public Class cyrPlus
    Inherits ReportClass
End Class

Public Class cyrTerminalesPos
    Inherits ReportClass
End Class

''' <summary>
''' Each class can be created with New and used through the members it inherits from the report
''' engine, such as loading a layout, setting its data source, and printing or exporting.
''' </summary>
Public Class cyrAnvAnuTot
    Inherits ReportClass
End Class

Public Class cyrListadoInvFis3
    Inherits ReportClass
End Class

Public Class cyrFugAnuTot
    Inherits ReportClass
End Class

Public Class cyrFugAnuTot2
    Inherits ReportClass
End Class

Public Class cyrAnvDiaTot
    Inherits ReportClass
End Class

Public Class cyrComprasPorIns
    Inherits ReportClass
End Class

Public Class cyrComprasPorPrv
    Inherits ReportClass
End Class

Public Class cyrCompraAnualPorInsumo
    Inherits ReportClass
End Class

Public Class cyrCompraAnualPorInsumo2
    Inherits ReportClass
End Class

Public Class cyrCatSup
    Inherits ReportClass
End Class

Public Class cyrCatCat
    Inherits ReportClass
End Class

Public Class cyrCatSub
    Inherits ReportClass
End Class

Public Class cyrCatPlus
    Inherits ReportClass
End Class

Public Class cyrComAnu
    Inherits ReportClass
End Class

Public Class cyrCompraAnualPorProveedor
    Inherits ReportClass
End Class

Public Class cyrPrvPorIns
    Inherits ReportClass
End Class

Public Class cyrInsPorPrv
    Inherits ReportClass
End Class

Public Class cyrCambiosEnCostos2
    Inherits ReportClass
End Class

''' <summary>
''' These classes are Public, so they can be reached from outside this assembly as well as from the
''' forms that use them.
''' </summary>
Public Class cyrRepSeguridad
    Inherits ReportClass
End Class

Public Class cyrRepUsuarios
    Inherits ReportClass
End Class

Public Class cyrRecetasMargen
    Inherits ReportClass
End Class

Public Class cyrRecetasMargen2
    Inherits ReportClass
End Class

Public Class cyrComprasPorInsRes
    Inherits ReportClass
End Class

''' <summary>
''' ReportClass derives from ReportDocument, which is a Component and therefore IDisposable. Calling
''' Dispose on an instance releases what the engine holds for it.
''' </summary>
Public Class cyrComprasPorPrvRes
    Inherits ReportClass
End Class
