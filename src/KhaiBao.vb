Module KhaiBao
    Public Const srError As Integer = 522
    Public Const srInsertData As Integer = 523
    Public Const srOpenData As Integer = 524
    Public Const srUpdateData As Integer = 525
    Public Const srDeleteData As Integer = 526
    Public Const srConnectData As Integer = 527
    Public Const srWrongFormat As Integer = 529

    Public ServerPath As String = ""
    Public sSERVER As String = ""
    Public sDatabase As String = ""
    Public sUID As String = ""
    Public sPWD As String = ""
    Public sNgonNgu As String = ""
    Public cnStr As String = ""

    Public Sub GetSystemInfo()

        ' Opens Config.ini from the application's startup folder under file number 1, so that
        ' number must be free; a missing file throws here.
        FileOpen(1, Application.StartupPath & "\Config.ini", OpenMode.Input)

        Dim I As Integer

        Do While Not EOF(1)
            Dim sbien As String
            Dim sgiatri As String
            Dim sTmp As String

            sTmp = LineInput(1)

            I = InStr(1, sTmp, "=")

            If I > 0 Then

                sbien = sTmp.Substring(0, I - 1)
                sgiatri = sTmp.Substring(I)

                ' Keys match in any case, unknown keys are ignored, and a repeated key keeps its
                ' last value.
                Select Case UCase(sbien)
                    Case "SERVER"
                        sSERVER = sgiatri
                    Case "UID"
                        sUID = sgiatri
                    Case "PWD"
                        sPWD = sgiatri
                    Case "DATABASE"
                        sDatabase = sgiatri
                    Case "NGONNGU"
                        sNgonNgu = sgiatri
                End Select
            End If


        Loop
        FileClose(1)
        ' Built from whatever was read, so an absent key leaves its part empty.
        cnStr = "server=" & sSERVER & ";uid=" & sUID & ";pwd=" & sPWD & ";database=" & sDatabase

    End Sub

    ''' <summary>
    ''' Turns Nothing or DBNull into an empty string; other values go through CType, which throws if
    ''' they cannot become a String.
    ''' </summary>
    Public Function Chuoi(ByVal obj As Object) As String
        If obj Is Nothing Then Return ""
        If obj Is DBNull.Value Then Return ""
        Return CType(obj, String)
    End Function

End Module
