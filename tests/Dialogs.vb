Imports System.IO
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Test helpers for what the programs do outside their own windows.</summary>
Public Module Dialogs

    ''' <summary>
    ''' Runs action; each message box or dialog it shows is answered and the message box's text
    ''' kept. A dialog other than a message box is first handed to onDialog.
    ''' </summary>
    Public Function Answering(ByVal answer As DialogResult, ByVal action As Action, Optional ByVal onDialog As Action(Of Form) = Nothing) As List(Of String)
        Dim texts As New List(Of String)
        Using timer As New Timer() With {.Interval = 50}
            AddHandler timer.Tick,
                Sub()
                    For Each box As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal AndAlso f.Visible).ToList()
                        If box.GetType().Name = "MessageBoxForm" Then
                            texts.Add(CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)))
                        Else
                            If onDialog IsNot Nothing Then onDialog(box)
                        End If
                        box.DialogResult = answer
                        box.Close()
                    Next
                End Sub
            timer.Start()
            action()
        End Using
        Return texts
    End Function

    ''' <summary>
    ''' Closes the open windows and puts a fresh copy of the sample where the programs look for
    ''' it, beside the running program (Application.ExecutablePath; under the test host, the
    ''' host's own folder).
    ''' </summary>
    Public Sub FreshSampleBesideProgram()
        For Each open As Form In Application.OpenForms.Cast(Of Form)().ToList()
            open.Close()
        Next
        Dim folder As String = Path.GetDirectoryName(Application.ExecutablePath)
        For Each name As String In {"Northwind.mdb", "northwind.mdb"}
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Northwind.mdb"), Path.Combine(folder, name), True)
        Next
    End Sub
End Module
