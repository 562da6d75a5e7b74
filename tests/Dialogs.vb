Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Answers the next modal window the program opens (a message box or an input box) and keeps
''' the text it showed, so that a test can go through the program's questions.
''' </summary>
Public Module Dialogs
    Public LastMessage As String

    Public Sub AnswerNext(ByVal result As DialogResult, Optional ByVal answer As String = Nothing)
        LastMessage = Nothing
        Dim watcher As New Thread(
            Sub()
                Dim deadline As Date = Now.AddSeconds(20)
                While Now < deadline
                    Try
                        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                            If f.Modal Then
                                f.Invoke(Sub()
                                             Dim text = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                             LastMessage = If(text Is Nothing, f.Text, CStr(text.GetValue(f)))
                                             If answer IsNot Nothing Then
                                                 For Each box In f.Controls.OfType(Of TextBox)()
                                                     box.Text = answer
                                                 Next
                                             End If
                                             f.DialogResult = result
                                         End Sub)
                                Exit Sub
                            End If
                        Next
                    Catch
                    End Try
                    Thread.Sleep(50)
                End While
            End Sub)
        watcher.IsBackground = True
        watcher.Start()
    End Sub
End Module

''' <summary>Runs sql on a database beside the program; a select gives each row's first column and "|".</summary>
Public Module Databases
    Public Function Query(ByVal db As String, ByVal sql As String) As String
        Dim conn As New ADODB.Connection, text As String = ""
        conn.Open("data source=" & Application.StartupPath & "\" & db)
        Dim rs As ADODB.Recordset = conn.Execute(sql)
        Do While rs.State = 1 AndAlso Not rs.EOF
            text &= rs(0).Value & "|"
            rs.MoveNext()
        Loop
        conn.Close()
        Return text
    End Function
End Module
