''' <summary>
''' Costo de una receta. frmAud_Recetario sólo la crea; el costeo de cada receta lo hace la forma
''' misma (Calcular_CostoUnitarioReceta).
''' </summary>
Public Class claseCostoReceta
End Class
