''' <summary>
''' Appends timestamped Info, Warning or Fault lines to the Ausgabe text box and copies the whole
''' log to My.Forms.GTE3.DebugText, from which pushMsg and the Shown handler reload it whenever the
''' controls must be built first.
''' </summary>
Public Class Debug

    Enum MsgType
        Info = 1
        Warning = 2
        Fault = 3
    End Enum
    'Fügt eine Nachricht der angegebenen Art dem Fenster hinzu
    Public Sub pushMsg(ByVal msg As String, Optional ByVal type As MsgType = MsgType.Info)
        Try
            If Ausgabe Is Nothing Then
                InitializeComponent()
                Ausgabe.Text = My.Forms.GTE3.DebugText
            End If
            ' A type value outside the three members appends nothing, but the old text is still
            ' written back.
            Select Case type
                Case MsgType.Info
                    Ausgabe.Text = Ausgabe.Text & Now.TimeOfDay.ToString & " - Info: " & msg & vbLf
                Case MsgType.Fault
                    Ausgabe.Text = Ausgabe.Text & Now.TimeOfDay.ToString & " - Fault: " & msg & vbLf
                Case MsgType.Warning
                    Ausgabe.Text = Ausgabe.Text & Now.TimeOfDay.ToString & " - Warning: " & msg & vbLf
            End Select

            ' Keeping GTE3's copy current lets a later rebuild restore every earlier message.
            My.Forms.GTE3.DebugText = Ausgabe.Text

        Catch ex As Exception
            ' Failures are shown in a message box instead of being logged here.
            MsgBox("Fehler bei der Fehlerausgabe:" & vbLf & ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

    Private Sub Debug_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        If Ausgabe Is Nothing Then
            InitializeComponent()
            Ausgabe.Text = My.Forms.GTE3.DebugText
        End If
    End Sub
End Class
