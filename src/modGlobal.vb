Module modGlobal

    Public DBPfad As String
    ' Datenbankcomponenten
    Public VSuche As Long
    Public ESuche As Long
    Public PSuche As String
    Public PVSuche As String
    Public PolSuche As String
    Public SchSuche As String
    Public SchBSuche As String 'Besichtiger
    Public ElementQuelle As String
    Public SpartenSuche As String                                       'Anpassung Anlegenparameter
    Public Lizenz As Boolean 'Ist die Programmversion gesperrt


    ' Pfade

    Public AppPath As String
    Public DBConnection As String


    Public Function CompactDatabase(ByVal sInputName As String, ByVal sOutputName As String) As Boolean
        Dim sTempName As String
        ' Compacting a file onto itself goes through a name with "~" appended, because the target
        ' file must not exist yet.
        sTempName = sOutputName & IIf(sInputName = sOutputName, "~", "")

        If System.IO.File.Exists(sTempName) Then
            System.IO.File.Delete(sTempName)
        End If

        Dim dbe As New JRO.JetEngine

        Try
            dbe.CompactDatabase("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" _
                             & sInputName, "Provider=Microsoft.Jet.OLEDB.4.0;" _
        & "Data Source=" & sTempName & ";Jet OLEDB:Engine Type=5")
        Catch COMExc As System.Runtime.InteropServices.COMException
            MsgBox(COMExc.Message & vbCrLf & COMExc.StackTrace)
            Return False
        Finally
            dbe = Nothing
        End Try

        'this section gives us a complete dB 2 dB compact
        If sInputName = sOutputName Then
            ' The original is only replaced after the compact succeeded; on a COM error the
            ' function has already returned False.
            System.IO.File.Delete(sOutputName)
            Rename(sTempName, sOutputName)
        End If

        Return True
    End Function

    Public Function fctLeft(ByVal sText As String, ByVal nLen As Integer) As String
        ' Clamps to the text length: fctLeft("abc", 5) gives "abc".
        If nLen > sText.Length Then nLen = sText.Length
        Return (sText.Substring(0, nLen))
    End Function

    Public Function fctMid(ByVal sText As String, ByVal nvon As Integer) As String
        Dim sAnzZ As Integer

        ' Returns everything from index nvon to the end: fctMid("abcdef", 2) gives "cdef".
        sAnzZ = sText.Length - nvon
        Return sText.Substring(nvon, sAnzZ)
    End Function
End Module
