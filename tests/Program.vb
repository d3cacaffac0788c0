<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the program as a user would and drives its controls.
''' </summary>
Module Program
    Private ReadOnly DefaultSettings As New Dictionary(Of String, Integer)(SLABHIDtoUART.Settings)
    Private ReadOnly DefaultFixed As New Dictionary(Of String, Integer)(SLABHIDtoUART.Fixed)
    Private ReadOnly DefaultHardwareVersion As String = SLABHIDtoUART.HardwareVersion

    ''' <summary>
    ''' Runs a test as a fresh start of the program: on a thread of its own, so that My.Forms gives it
    ''' new default instances, with one P805 attached at its default settings.
    ''' </summary>
    Sub Run(body As Action)
        Environment.SetEnvironmentVariable("P805_STUB", Nothing)
        SLABHIDtoUART.Settings = New Dictionary(Of String, Integer)(DefaultSettings)
        SLABHIDtoUART.Fixed = New Dictionary(Of String, Integer)(DefaultFixed)
        SLABHIDtoUART.FrequencyUnit = "Z"
        SLABHIDtoUART.HardwareVersion = DefaultHardwareVersion
        SLABHIDtoUART.Received.Clear()
        Dim failure As Exception = Nothing
        Dim program As New Threading.Thread(Sub()
                                                Try
                                                    body()
                                                Catch ex As Exception
                                                    failure = ex
                                                Finally
                                                    For Each open As Form In Application.OpenForms.Cast(Of Form).ToList()
                                                        open.Dispose()
                                                    Next
                                                End Try
                                            End Sub)
        program.SetApartmentState(Threading.ApartmentState.STA)
        program.Start()
        program.Join()
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ''' <summary>
    ''' Opens the main window through the mode window's Constant Current button.
    ''' </summary>
    Function Start() As P805Main
        App.Forms.P805ModeSel.Show()
        App.Forms.P805ModeSel.ccSelect.PerformClick()
        Return App.Forms.P805Main
    End Function

    ''' <summary>
    ''' Starts the program with the device in the given mode and clicks Program > Connect.
    ''' </summary>
    Function Connect(mode As Integer) As P805Main
        SLABHIDtoUART.Settings("KM") = mode
        Start().ConnectStripMenuItem.PerformClick()
        Return App.Forms.P805Main
    End Function

    ''' <summary>
    ''' Chooses an item as a user does, which raises SelectionChangeCommitted.
    ''' </summary>
    Sub Commit(box As ComboBox, index As Integer)
        box.SelectedIndex = index
        GetType(ComboBox).GetMethod("OnSelectionChangeCommitted", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(box, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Once a modal dialog is up, makes a choice in it and clicks its button.
    ''' </summary>
    Sub Answer(dialog As Form, button As Button, Optional choose As Action = Nothing)
        Dim click As EventHandler = Nothing
        click = Sub()
                    If dialog.Visible Then
                        RemoveHandler Application.Idle, click
                        If choose IsNot Nothing Then choose()
                        button.PerformClick()
                    End If
                End Sub
        AddHandler Application.Idle, click
    End Sub

    ''' <summary>
    ''' The last command the device received.
    ''' </summary>
    Function Sent() As String
        Return SLABHIDtoUART.Received.Last()
    End Function
End Module
