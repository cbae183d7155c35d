' Drives the real form against the SQL Server stand-in, on a fresh Cars database for each test,
' answering the form's message boxes as a user would.
Public Class frmCustomerVehicleTests
    Implements IDisposable

    ' The buttons to press in the message boxes to come, in order, and what each box said.
    Private ReadOnly answers As New Queue(Of String)
    ''' <summary>
    ''' Each message box as "caption: text", in the order the timer met them; the tests assert on
    ''' whole lists or on indexes into it.
    ''' </summary>
    Private ReadOnly shown As New List(Of String)
    ''' <summary>
    ''' Every form a test opens is kept here so Dispose can close it, including forms a failed
    ''' assertion left open.
    ''' </summary>
    Private ReadOnly forms As New List(Of frmCustomerVehicle)
    ''' <summary>
    ''' A Tick handler runs on the message loop, including the loop of a modal message box, so a 50
    ''' ms tick can answer a box while the test's click is still blocked inside it.
    ''' </summary>
    Private WithEvents tmrAnswer As New Timer With {.Interval = 50}

    Public Sub New()
        ' Each test rebuilds the Cars database: both tables are dropped, Customer before Vehicle,
        ' and Cars.sql is run again, so every test starts from the same three vehicles and three
        ' customers.
        Using conCars As New SqlConnection(Global.Ch5_TwoTables_and_ListBox.My.MySettings.Default.CarsConnectionString)
            conCars.Open()
            Using cmd As New SqlCommand("DROP TABLE IF EXISTS Customer; DROP TABLE IF EXISTS Vehicle; " & _
                File.ReadAllText("Cars.sql"), conCars)
                cmd.ExecuteNonQuery()
            End Using
        End Using
        ' Started only after the reset, so from the first OpenForm on, every box the form raises
        ' gets answered.
        tmrAnswer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        tmrAnswer.Dispose()
        For Each frm As frmCustomerVehicle In forms
            frm.Dispose()
        Next
    End Sub

    ' Opens the form as Main does and lets it load.
    Private Function OpenForm() As frmCustomerVehicle
        Dim frm As New frmCustomerVehicle()
        forms.Add(frm)
        frm.Show()
        ' Lets pending window messages run so the bound fields and the grid show the first vehicle
        ' before a test reads them.
        Application.DoEvents()
        Return frm
    End Function

    Private Sub tmrAnswer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrAnswer.Tick
        For Each frmBox As Form In Application.OpenForms
            ' Message boxes are found by their form's type name, and their text by its non-public
            ' msgbox_text field, since neither is exposed publicly.
            If frmBox.GetType().Name = "MessageBoxForm" Then
                shown.Add(frmBox.Text & ": " & CStr(frmBox.GetType().GetField("msgbox_text", _
                    Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(frmBox)))
                ' With no answer to give, the last button: OK, No or Cancel.
                Dim btnAnswer As Button = Nothing
                For Each btn As Button In frmBox.Controls
                    ' With answers queued, the button whose text matches the head wins; with none,
                    ' each button overwrites the last, so the last one is pressed. For example,
                    ' with "Yes" queued in a Yes/No box, Yes is pressed.
                    If answers.Count = 0 OrElse btn.Text = answers.Peek() Then btnAnswer = btn
                Next
                ' One answer is used up per box, whether or not it matched.
                If answers.Count > 0 Then answers.Dequeue()
                btnAnswer.PerformClick()
                ' Only one box is answered per tick; pressing its button closes it, and any box it
                ' leads to is met on a later tick.
                Exit For
            End If
        Next
    End Sub

    ' The vehicle shown, its customers in the grid, and the status bar's count.
    Private Function Shows(ByVal frm As frmCustomerVehicle) As String
        Dim strPhones As String = ""
        ' For strFirst, the grid's two rows give " Anna 555-0101 Brian 555-0102", and the status
        ' bar text is added after " | ".
        For Each drv As DataRowView In CType(frm.dgrVehicle.DataSource, DataView)
            strPhones &= " " & CStr(drv("FName")) & " " & CStr(drv("Phone"))
        Next
        Return frm.txtInvID.Text & " " & frm.txtManufacturer.Text & " " & frm.txtModel.Text & " " & _
            frm.txtCarSize.Text & ":" & strPhones & " | " & frm.sbpCount.Text
    End Function

    ' Types into a field as a user does: the field takes the focus, and gives it up to the next.
    Private Sub TypeInto(ByVal txtField As TextBox, ByVal strText As String)
        ' The field gives up the focus only when the next TypeInto or Click selects another
        ' control, so code that runs on leaving a field runs then, as it would for a user.
        txtField.Select()
        txtField.Text = strText
    End Sub

    ' Clicks a button as a user does: the button takes the focus first.
    Private Sub Click(ByVal btn As Button)
        btn.Select()
        btn.PerformClick()
    End Sub

    ' A customer row for the grid's view of the vehicle shown.
    Private Sub AddCustomer(ByVal frm As frmCustomerVehicle, ByVal strPhone As String)
        ' AddNew on the grid's view, with Inv_ID taken from the vehicle shown, puts the row among
        ' that vehicle's customers; EndEdit commits it to the table as an added row, which reaches
        ' the database only through a save.
        Dim drvCustomer As DataRowView = CType(frm.dgrVehicle.DataSource, DataView).AddNew()
        drvCustomer("LName") = "Lee"
        drvCustomer("FName") = "Dana"
        drvCustomer("Phone") = strPhone
        drvCustomer("Inv_ID") = frm.txtInvID.Text
        drvCustomer("Drivers_License") = "D9990001"
        drvCustomer("RentalDate") = New Date(2026, 12, 15, 8, 5, 7)
        drvCustomer.EndEdit()
    End Sub

    ' Leaves the form by File > Exit, pressing these buttons in the message boxes it shows.
    Private Sub ExitForm(ByVal frm As frmCustomerVehicle, ByVal ParamArray strAnswers() As String)
        ' The answers must be queued before the click, because the exit prompt is modal and the
        ' timer answers it from this queue.
        For Each strAnswer As String In strAnswers
            answers.Enqueue(strAnswer)
        Next
        frm.mnuFileExit.PerformClick()
    End Sub

    ''' <summary>
    ''' The seeded data as Shows renders it: the third vehicle has no customers, so nothing follows
    ''' its colon.
    ''' </summary>
    Private Const strFirst As String = "A100 Ford Focus C: Anna 555-0101 Brian 555-0102 | Record 1 of 3"
    Private Const strSecond As String = "B200 Toyota Camry M: Carla 555-0103 | Record 2 of 3"
    Private Const strThird As String = "C300 Chevrolet Tahoe F: | Record 3 of 3"
    Private Const strExitPrompt As String = "Confirm Exit: Do you want to save your changes before exiting?"

    <Fact>
    Public Sub StartShowsFirstVehicleAndItsCustomers()
        Dim frm As frmCustomerVehicle = OpenForm()
        Assert.Equal(strFirst, Shows(frm))
    End Sub

    <Fact>
    Public Sub NavigationMovesVehicleCountAndCustomersAndStopsAtTheEnds()
        Dim frm As frmCustomerVehicle = OpenForm()
        ' Previous on the first vehicle and Next on the last leave the record where it is.
        Click(frm.btnPrevious)
        Assert.Equal(strFirst, Shows(frm))
        Click(frm.btnNext)
        Assert.Equal(strSecond, Shows(frm))
        Click(frm.btnLast)
        Click(frm.btnNext)
        Assert.Equal(strThird, Shows(frm))
        Click(frm.btnPrevious)
        Assert.Equal(strSecond, Shows(frm))
        Click(frm.btnFirst)
        Assert.Equal(strFirst, Shows(frm))
    End Sub

    <Fact>
    Public Sub PickingAnInventoryNumberShowsThatVehicle()
        Dim frm As frmCustomerVehicle = OpenForm()
        frm.cboInvID.SelectedIndex = 1
        Assert.Equal(strSecond, Shows(frm))
    End Sub

    <Fact>
    Public Sub CustomerChangesInTheGridAreSavedAtExit()
        Dim frm As frmCustomerVehicle = OpenForm()
        Dim dvCustomers As DataView = CType(frm.dgrVehicle.DataSource, DataView)
        ' Brian is deleted and Anna renamed to Annie, and one customer is added; the exit prompt
        ' is then the only box, and reopening reads the saved rows back.
        dvCustomers(1).Delete()
        dvCustomers(0)("FName") = "Annie"
        dvCustomers(0).EndEdit()
        AddCustomer(frm, "555-0104")
        ExitForm(frm, "Yes")
        Assert.Equal({strExitPrompt}, shown)
        Assert.Equal("A100 Ford Focus C: Annie 555-0101 Dana 555-0104 | Record 1 of 3", Shows(OpenForm()))
    End Sub

    <Fact>
    Public Sub AddingAVehicleKeepsItOnSaveAndDropsItOnCancel()
        Dim frm As frmCustomerVehicle = OpenForm()
        Click(frm.btnAdd)
        Assert.False(frm.txtInvID.ReadOnly)
        Assert.False(frm.grpNavigation.Enabled)
        Assert.Equal("&Cancel", frm.btnAdd.Text)
        Assert.Equal("Record 4 of 4", frm.sbpCount.Text)
        TypeInto(frm.txtInvID, "D400")
        TypeInto(frm.txtManufacturer, "Kia")
        TypeInto(frm.txtModel, "Rio")
        TypeInto(frm.txtCarSize, "S")
        Click(frm.btnSave)
        Assert.True(frm.txtInvID.ReadOnly)
        Assert.True(frm.grpNavigation.Enabled)
        ' While adding, btnAdd reads "&Cancel", so the second click drops E500 and returns to
        ' D400, the record saved before.
        Click(frm.btnAdd)
        TypeInto(frm.txtInvID, "E500")
        Click(frm.btnAdd)
        Assert.Equal("D400 Kia Rio S: | Record 4 of 4", Shows(frm))
        Assert.Equal("D400", frm.cboInvID.Text)
        ExitForm(frm, "Yes")
        Dim frmAgain As frmCustomerVehicle = OpenForm()
        Click(frmAgain.btnLast)
        Assert.Equal("D400 Kia Rio S: | Record 4 of 4", Shows(frmAgain))
    End Sub

    <Fact>
    Public Sub EditingAVehicleKeepsTheChangeOnSaveAndDropsItOnCancel()
        Dim frm As frmCustomerVehicle = OpenForm()
        Click(frm.btnEdit)
        Assert.False(frm.txtModel.ReadOnly)
        TypeInto(frm.txtModel, "Fiesta")
        ' During an edit, btnAdd cancels too, so Fiesta is dropped and Focus is shown again.
        Click(frm.btnAdd)
        Assert.Equal(strFirst, Shows(frm))
        Click(frm.btnEdit)
        TypeInto(frm.txtModel, "Mustang")
        Click(frm.btnSave)
        ExitForm(frm, "Yes")
        Assert.Equal(strFirst.Replace("Focus", "Mustang"), Shows(OpenForm()))
    End Sub

    <Fact>
    Public Sub DeletingAVehicleAsksAndRemovesItWithItsCustomers()
        Dim frm As frmCustomerVehicle = OpenForm()
        answers.Enqueue("No")
        Click(frm.btnDelete)
        Assert.Equal(strFirst, Shows(frm))
        answers.Enqueue("Yes")
        ' Deleting A100 also removes its two customers, leaving Carla as the only customer row,
        ' and B200 becomes record 1 of 2; shown(1) is this second delete prompt.
        Click(frm.btnDelete)
        Assert.Equal(strSecond.Replace("2 of 3", "1 of 2"), Shows(frm))
        Assert.Equal(1, frm.DsCustomerVehicle2.Customer.Select().Length)
        ExitForm(frm, "Yes")
        Assert.Equal("Confirm Record Delete?: Do you want to delete this record?", shown(0))
        Assert.Equal(strExitPrompt, shown(2))
        Dim frmAgain As frmCustomerVehicle = OpenForm()
        Assert.Equal(strSecond.Replace("2 of 3", "1 of 2"), Shows(frmAgain))
        Assert.Equal(1, frmAgain.DsCustomerVehicle2.Customer.Rows.Count)
    End Sub

    <Fact>
    Public Sub DeletingFromAnEmptySetSaysThereIsNothingToDelete()
        Dim frm As frmCustomerVehicle = OpenForm()
        ' Three vehicles but four deletes: the four queued answers cover boxes 0 to 3, so the
        ' empty-set notice, shown(4), gets the last button.
        For intVehicle As Integer = 1 To 4
            answers.Enqueue("Yes")
            Click(frm.btnDelete)
        Next
        Assert.Equal("Empty Dataset: There are no more records to delete.", shown(4))
        Assert.Equal("Record 0 of 0", frm.sbpCount.Text)
    End Sub

    <Fact>
    Public Sub ExitAsksOnlyWithChangesAndNoDropsThemCancelStays()
        Dim frm As frmCustomerVehicle = OpenForm()
        Click(frm.btnLast)
        ' With no changes, no prompt appears and the form closes at once.
        ExitForm(frm)
        Assert.Empty(shown)
        Assert.True(frm.IsDisposed)
        frm = OpenForm()
        Click(frm.btnEdit)
        TypeInto(frm.txtModel, "Mustang")
        Click(frm.btnSave)
        ' Cancel keeps the form open with its change; No closes it, dropping the change, so
        ' reopening still shows Focus.
        ExitForm(frm, "Cancel")
        Assert.False(frm.IsDisposed)
        ExitForm(frm, "No")
        Assert.True(frm.IsDisposed)
        Assert.Equal({strExitPrompt, strExitPrompt}, shown)
        Assert.Equal(strFirst, Shows(OpenForm()))
    End Sub

    <Fact>
    Public Sub SaveRefusedByTheDatabaseShowsItsMessageAndKeepsTheFormOpen()
        Dim frm As frmCustomerVehicle = OpenForm()
        ' 555-0103 is already Carla's phone, so the database's unique constraint on Customer.Phone
        ' refuses the save; the two OK answers clear the two error boxes, and the form stays open
        ' with its changes.
        AddCustomer(frm, "555-0103")
        ExitForm(frm, "Yes", "OK", "OK")
        Assert.StartsWith(": Here is an error:  ", shown(1))
        Assert.Contains("UNIQUE constraint failed: Customer.Phone", shown(1))
        Assert.StartsWith("Error: ", shown(2))
        Assert.False(frm.IsDisposed)
        Assert.True(frm.DsCustomerVehicle2.HasChanges)
        ExitForm(frm, "No")
        Assert.Equal(strFirst, Shows(OpenForm()))
    End Sub
End Class
