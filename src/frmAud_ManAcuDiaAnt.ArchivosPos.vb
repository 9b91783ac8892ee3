' Handles the file work around the live POS-B pair and a dated backup archive. It backs up and
' restores the pair, copies the archive into the transfer folder, extracts entries from it, checks
' the extracted files, runs an external export, and clears the transfer files. Most methods call
' ChDir first and then use relative names with Dir, Kill and FileCopy, so the current directory
' set by each ChDir decides which files are touched. Paths built with Mid(CurDir(), 1, 2) take
' only the drive of the current directory. Nearly every failure is swallowed, so callers learn
' little about partial results.
Imports System.IO

Partial Public Class frmAud_ManAcuDiaAnt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the export process only while Crear_AscB runs it.
    ''' </summary>
    Dim proLoc As Process

    Dim strPosb As String
    Dim strPPosb As String
    Dim strPosbxxx As String
    Dim strPluToCsv As String
    Dim strOrder1 As String

    ''' <summary>
    ''' Base backup folder; Copiar_BKmmddaaaa appends modClaveLoc to it when that value is not
    ''' empty.
    ''' </summary>
    Dim strPathBak As String

    ''' <summary>
    ''' Shared by every copy step and overwritten each time, so these keep only the last source and
    ''' destination tried.
    ''' </summary>
    Dim strFue As String
    Dim strDes As String
    ''' <summary>
    ''' ChDir target for the POS-B work; only its drive is reused in the \POS paths.
    ''' </summary>
    Dim strPathPos As String

    ''' <summary>
    ''' Each delete ignores its own failure, so later steps still run if it did not happen. A failed
    ''' backup copy ends the sub before the live files are deleted.
    ''' </summary>
    Private Sub Respaldar_PosB()
        ChDir(strPathPos)
        Try
            Kill("BakPOS-B")
        Catch ex As Exception
        End Try
        Try
            Kill("BakPOS-B.XXX")
        Catch ex As Exception
        End Try
        Try
            ' Mid(CurDir(), 1, 2) keeps the drive, so with a current directory of "D:\POS" this
            ' builds "D:\POS\POS-B".
            strFue = Mid(CurDir(), 1, 2) & "\POS\POS-B"
            strDes = Mid(CurDir(), 1, 2) & "\POS\BakPOS-B"
            FileCopy(strFue, strDes)
        Catch ex As Exception
            Exit Sub
        End Try
        Try
            strFue = Mid(CurDir(), 1, 2) & "\POS\POS-B.xxx"
            strDes = Mid(CurDir(), 1, 2) & "\POS\BakPOS-B.xxx"
            FileCopy(strFue, strDes)
        Catch ex As Exception
            Exit Sub
        End Try
        Try
            ' The live files are deleted only after both backup copies above succeeded.
            Kill("POS-B")
        Catch ex As Exception
        End Try
        Try
            Kill("POS-B.XXX")
        Catch ex As Exception
        End Try
        ' The POS drive is captured before ChDir changes CurDir, so the new files come from the
        ' transfer drive's \TrfAnv folder and go into the POS drive's \POS folder.
        Dim strUniPos As String = Mid(CurDir(), 1, 2)
        ChDir(strPathTrf)
        Try
            strFue = Mid(CurDir(), 1, 2) & "\TrfAnv\POS-B"
            strDes = strUniPos & "\POS\POS-B"
            FileCopy(strFue, strDes)
        Catch ex As Exception
        End Try
        Try
            strFue = Mid(CurDir(), 1, 2) & "\TrfAnv\POS-B.XXX"
            strDes = strUniPos & "\POS\POS-B.XXX"
            FileCopy(strFue, strDes)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Undoes Respaldar_PosB and needs both backup files, otherwise the live files are left
    ''' untouched.
    ''' </summary>
    Private Sub Restaurar_PosB()
        ChDir(strPathPos)
        If Dir("BakPOS-B") = "" Or Dir("BakPOS-B.xxx") = "" Then
            Exit Sub
        End If
        Try
            Kill("POS-B")
        Catch ex As Exception
        End Try
        Try
            Kill("POS-B.XXX")
        Catch ex As Exception
        End Try
        Try
            strFue = Mid(CurDir(), 1, 2) & "\POS\BakPOS-B"
            strDes = Mid(CurDir(), 1, 2) & "\POS\POS-B"
            FileCopy(strFue, strDes)
        Catch ex As Exception
            ' Exiting here keeps the backups, so the restore can be run again.
            Exit Sub
        End Try
        Try
            strFue = Mid(CurDir(), 1, 2) & "\POS\BakPOS-B.xxx"
            strDes = Mid(CurDir(), 1, 2) & "\POS\POS-B.xxx"
            FileCopy(strFue, strDes)
        Catch ex As Exception
            Exit Sub
        End Try
        ' The backups are removed only after both copies back have succeeded.
        Try
            Kill("BakPOS-B")
        Catch ex As Exception
        End Try
        Try
            Kill("BakPOS-B.XXX")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' A missing archive is silently ignored, and a failed copy is swallowed.
    ''' </summary>
    Private Sub Copiar_BKmmddaaaa()
        'Copiar de backup a Trf
        If modClaveLoc = "" Then
            ChDir(strPathBak)
        Else
            ChDir(strPathBak & modClaveLoc)
        End If
        If Dir(strBKmmddaaaa) = "" Then
            Exit Sub
        Else
            Try
                FileCopy(strBKmmddaaaa, strPathTrf & "\" & strBKmmddaaaa)
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Checks the four files in order and returns False at the first one that is missing, since Dir
    ''' returns an empty string when nothing matches.
    ''' </summary>
    Private Function Valida_archivosTransf() As Boolean
        'Valida si existen POSB y ORDER
        ChDir(strPathTrf)
        If Dir(strOrder1) = "" Then
            Valida_archivosTransf = False
            Exit Function
        End If
        If Dir(strPosb) = "" Then
            Valida_archivosTransf = False
            Exit Function
        End If
        If Dir(strPosbxxx) = "" Then
            Valida_archivosTransf = False
            Exit Function
        End If
        If Dir(strPluToCsv) = "" Then
            Valida_archivosTransf = False
            Exit Function
        End If
        Valida_archivosTransf = True
    End Function

    ''' <summary>
    ''' If starting the export fails, a message is shown but the PLU file copy below is still
    ''' attempted.
    ''' </summary>
    Private Sub Crear_AscB()
        'primero in SNC
        ChDir(strPathTrf)
        Try
            proLoc = New Process
            proLoc.StartInfo.FileName = "SNC_Export.exe"
            proLoc.StartInfo.Arguments = " XXX XXX -S POSB_CSV"
            proLoc.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
            proLoc.Start()
            ' Waiting here means the export has finished before its output is used.
            proLoc.WaitForExit()
            proLoc.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Try
            strFue = strPathPos & "\" & strPluToCsv
            strDes = strPathTrf & "\" & strPluToCsv
            FileCopy(strFue, strDes)
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' bolError is set only when the archive is missing; an extraction failure is swallowed and
    ''' leaves it False.
    ''' </summary>
    Private Sub Descompacta_Bkmmddaaaa()
        ChDir(strPathTrf)
        bolError = False
        If Dir(strBKmmddaaaa) = "" Then
            bolError = True
        Else
            Try
                strZip = strPathTrf & "\" & strBKmmddaaaa
                ZipForge1.FileName = strZip
                ZipForge1.OpenArchive(FileMode.Open)
                ' Extracted entries land in the transfer folder because BaseDir points there.
                ZipForge1.BaseDir = strPathTrf
                ZipForge1.ExtractFiles(strOrder1)
                ZipForge1.ExtractFiles(strPosb)
                ZipForge1.ExtractFiles(strPosbxxx)
                ZipForge1.ExtractFiles(strPPosb)
            Catch ex As Exception
            Finally
                ' The archive is closed whether or not extraction succeeded.
                ZipForge1.CloseArchive()
            End Try
        End If
    End Sub


    Private Sub Borrar_archivos()
        ' The previous files are copied with a "VA" prefix before the deletes below remove them.
        Respalda_ventaAnterior()
        ChDir(strPathTrf)
        'Borrar archivos que se van a actualizar
        Try
            Kill(strPosb)
        Catch ex As Exception
        End Try
        Try
            Kill(strPosbxxx)
        Catch ex As Exception
        End Try
        Try
            Kill(strPPosb)
        Catch ex As Exception
        End Try
        Try
            Kill(strOrder1)
        Catch ex As Exception
        End Try
        Try
            Kill(strPluToCsv)
        Catch ex As Exception
        End Try
        Try
            Kill(strBKmmddaaaa)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Each copy gets the same name with "VA" in front, so a file named X.DAT becomes VAX.DAT in
    ''' the transfer folder.
    ''' </summary>
    Private Sub Respalda_ventaAnterior()
        ChDir(strPathTrf)
        Try
            FileCopy(strPosb, "VA" & strPosb)
        Catch ex As Exception
        End Try
        Try
            FileCopy(strPosbxxx, "VA" & strPosbxxx)
        Catch ex As Exception
        End Try
        Try
            FileCopy(strOrder1, "VA" & strOrder1)
        Catch ex As Exception
        End Try
        Try
            FileCopy(strPluToCsv, "VA" & strPluToCsv)
        Catch ex As Exception
        End Try
    End Sub

End Class
