Imports System.Data.SqlClient
Public Class frmCustomerVehicle

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private bmCars As BindingManagerBase
    ''' <summary>
    ''' This is taken once when the form is created and is not refreshed while it stays open.
    ''' </summary>
    Private datDate As Date = Today           ' save today's date

    <STAThread()> _
    Public Shared Sub Main()
        Application.Run(New frmCustomerVehicle())
    End Sub

    Private Sub frmCustomerVehicle_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.daVehicle.Fill(Me.DsCustomerVehicle2)
        Me.daCustomer.Fill(Me.DsCustomerVehicle2)

        ' The key must match the dataset and "Vehicle" path used by the control bindings, or the
        ' manager tracks a separate position.
        bmCars = Me.BindingContext(Me.DsCustomerVehicle2, "Vehicle")
        ' Mono's combo box takes its list from the DataSource alone, without the "Vehicle" path of
        ' DisplayMember, so it is given bmCars' own list and moves bmCars when an item is picked.
        cboInvID.DataSource = CType(bmCars, CurrencyManager).List
        cboInvID.DisplayMember = "Inv_ID"

        ' Add an event handler for position changed.
        AddHandler bmCars.PositionChanged, AddressOf PosChanged
        ' PositionChanged does not fire for the starting row, so the grid and count are filled by
        ' hand once.
        PosChanged(sender, e)

        ' Lock the controls on startup.
        Call LockControls()
        ' Disable save button on startup.
        btnSave.Enabled = False

        ' show today's date on StatusBar.
        sbpDate.Text = datDate

    End Sub

    Private Sub btnFirst_Click(ByVal sender As System.Object, _
     ByVal e As System.EventArgs) _
     Handles btnFirst.Click

        bmCars.Position = 0

    End Sub

    Private Sub btnLast_Click(ByVal sender As System.Object, _
     ByVal e As System.EventArgs) _
     Handles btnLast.Click

        bmCars.Position = bmCars.Count - 1

    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, _
     ByVal e As System.EventArgs) _
     Handles btnNext.Click

        With bmCars
            ' On an empty set Count - 1 is -1, so this never advances.
            If .Position < LastPosition() Then
                .Position += 1
            End If
        End With
    End Sub

    Function LastPosition() As Integer
        ' Returns the number of the last position
        ' for the data source.

        Return bmCars.Count - 1

    End Function

    Private Sub btnPrevious_Click(ByVal sender As System.Object, _
     ByVal e As System.EventArgs) _
     Handles btnPrevious.Click

        With bmCars
            If .Position > 0 Then
                .Position -= 1
            End If
        End With

    End Sub

    Private Sub PosChanged(ByVal sender As System.Object, _
        ByVal e As System.EventArgs)

        Dim dView As New DataView
        ' Update the child table.
        With dView
            .Table = DsCustomerVehicle2.Customer
            ' Update the child row with the correct inv_ID.
            .RowFilter = "Inv_ID = '" & txtInvID.Text.Replace("'", "''") & "'"
            dgrVehicle.DataSource = dView
        End With

        ' Update StatusBar when position changes.
        With bmCars
            ' Position is zero-based, so row index 2 of 5 shows "Record 3 of 5".
            sbpCount.Text = "Record " & (.Position + 1) & " of " & _
                .Count
        End With

    End Sub

    Private Sub cboInvID_SelectedIndexChanged(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
        Handles cboInvID.SelectedIndexChanged

        If Not bmCars Is Nothing AndAlso cboInvID.Enabled AndAlso Not cboInvID.SelectedItem Is Nothing Then
            bmCars.Position = CType(bmCars, CurrencyManager).List.IndexOf(cboInvID.SelectedItem)
        End If
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, _
      ByVal e As System.EventArgs) _
      Handles btnDelete.Click
        Dim result As DialogResult
        Try
            result = MessageBox.Show("Do you want to delete this record?", _
                                    "Confirm Record Delete?", _
                                    MessageBoxButtons.YesNo)
            If result = DialogResult.Yes Then
                With bmCars
                    If (.Count <> 0) Then
                        .RemoveAt(.Position)
                    Else
                        MessageBox.Show("There are no more records to delete.", "Empty Dataset")
                    End If
                End With
            End If
        Catch objException As Exception
            MessageBox.Show(objException.Message)
        End Try

        PosChanged(sender, e)
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles btnAdd.Click

        ' The button caption is the mode flag, so it must stay exactly "&Add" (with the ampersand)
        ' for the not-editing state.
        If btnAdd.Text = "&Add" Then
            Call UnlockControls()
            ' The combo is bound to the same Vehicle list, so picking an item would move the
            ' position off the new row.
            cboInvID.Enabled = False
            'Save current data.
            bmCars.EndCurrentEdit()
            'Add a new record to DataSet.
            bmCars.AddNew()
            btnAdd.Text = "&Cancel"
        Else
            ' This discards the row made by AddNew, or the pending field changes, because it has
            ' not been ended.
            ' Mono pushes the cancelled new row to the fields unless binding is suspended, raises no
            ' PositionChanged for it, and leaves the combo box without a selection.
            bmCars.SuspendBinding()
            bmCars.CancelCurrentEdit()
            bmCars.ResumeBinding()
            PosChanged(sender, e)
            cboInvID.SelectedIndex = bmCars.Position
            btnAdd.Text = "&Add"
            Call LockControls()
            cboInvID.Enabled = True
        End If
    End Sub

    Private Sub LockControls()
        ' Mono writes every bound value back whenever the form validates, even unchanged, which
        ' marks the vehicle as changed; so the fields write back only while they are unlocked.
        For Each bndField As Binding In bmCars.Bindings
            bndField.DataSourceUpdateMode = DataSourceUpdateMode.Never
        Next
        grpNavigation.Enabled = True
        txtInvID.ReadOnly = True
        txtInvID.BorderStyle = BorderStyle.FixedSingle
        txtManufacturer.ReadOnly = True
        txtManufacturer.BorderStyle = BorderStyle.FixedSingle
        txtModel.ReadOnly = True
        txtModel.BorderStyle = BorderStyle.FixedSingle
        txtCarSize.ReadOnly = True
        txtCarSize.BorderStyle = BorderStyle.FixedSingle
        btnAdd.Text = "&Add"
        btnSave.Enabled = False
        btnDelete.Enabled = True
        btnEdit.Enabled = True
    End Sub

    Private Sub UnlockControls()
        ' Moving the position ends the current edit, so navigation is blocked until Save or
        ' Cancel.
        grpNavigation.Enabled = False
        For Each txtField As TextBox In New TextBox() {txtInvID, txtManufacturer, txtModel, txtCarSize}
            txtField.DataBindings("Text").DataSourceUpdateMode = DataSourceUpdateMode.OnValidation
        Next
        txtInvID.ReadOnly = False
        txtInvID.BorderStyle = BorderStyle.Fixed3D
        txtManufacturer.ReadOnly = False
        txtManufacturer.BorderStyle = BorderStyle.Fixed3D

        txtModel.ReadOnly = False
        txtModel.BorderStyle = BorderStyle.Fixed3D

        txtCarSize.ReadOnly = False
        txtCarSize.BorderStyle = BorderStyle.Fixed3D

        btnAdd.Text = "&Cancel"
        btnSave.Enabled = True
        btnDelete.Enabled = False
        btnEdit.Enabled = False

        ' Set focus on the Inv_ID box.
        txtInvID.Focus()


    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
        Handles btnEdit.Click
        ' Save button is enabled so data can be changed. 
        Call UnlockControls()
        ' Disable the Navigation Buttons group.
        grpNavigation.Enabled = False
        ' Change the Add button to Cancel on Edit. 
        btnAdd.Text = "&Cancel"
        btnDelete.Enabled = False
        ' Enable the Save button on Update.
        btnSave.Enabled = True
        btnEdit.Enabled = False
        cboInvID.Enabled = False
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, _
   ByVal e As System.EventArgs) _
   Handles btnSave.Click


        ' Save all changes in the buffer.
        bmCars.EndCurrentEdit()
        ' This commits only to the dataset; the database is written by SaveChanges when the form
        ' closes.
        Call LockControls()
        cboInvID.Enabled = True
    End Sub


    ''' <summary>
    ''' Order matters. Customer deletes run first, then Vehicle changes, then Customer inserts and
    ''' updates. That way customer rows stop referring to a removed vehicle before it goes, and new
    ''' vehicles exist before customer rows point at them.
    ''' </summary>
    Public Sub SaveChanges()


        ' End all edits.
        bmCars.EndCurrentEdit()

        ' Save changes.
        If DsCustomerVehicle2.HasChanges Then
            ' Any failure skips the remaining steps and AcceptChanges, so the rows still count as
            ' pending changes.
            Try
                ' Update the dataBase.
                ' Deletes in child table.
                If Not DsCustomerVehicle2.GetChanges(DataRowState.Deleted) _
                 Is Nothing Then
                    ' Create another DataTable of the Customer table.
                    Dim dtDeletedChild As DataTable _
                     = DsCustomerVehicle2.Customer.GetChanges( _
                     DataRowState.Deleted)
                    ' Update the child table in the dataBase.
                    Me.daCustomer.Update(dtDeletedChild)
                End If


                ' Update Parent table and Vehicle in the dataBase.
                If Not DsCustomerVehicle2.GetChanges Is Nothing Then
                    ' The adapter's table mapping sends only the Vehicle table to the database,
                    ' even though the whole dataset is passed in.
                    daVehicle.Update(DsCustomerVehicle2)
                End If

                ' Inserts in child table.
                If Not DsCustomerVehicle2.Customer.GetChanges( _
                    DataRowState.Added) Is Nothing Then
                    ' Create a DataTable of the Customer table.
                    Dim dtInsertedChild As DataTable = _
                     DsCustomerVehicle2.Customer.GetChanges( _
                     DataRowState.Added)
                    ' Update the child table in the dataBase.
                    Me.daCustomer.Update(dtInsertedChild)
                End If

                ' Modifications in the child table.
                If Not DsCustomerVehicle2.Customer.GetChanges( _
                    DataRowState.Modified) Is Nothing Then
                    ' Create another DataTable of the Customer table.
                    Dim dtModifiedChild As DataTable = _
                     DsCustomerVehicle2.Customer.GetChanges( _
                     DataRowState.Modified)
                    ' Update the child table in the dataBase.
                    Me.daCustomer.Update(dtModifiedChild)
                End If

                ' Accept the changes in the DataSet.
                DsCustomerVehicle2.AcceptChanges()

            Catch eException As Exception
                ' The error is reported here and rethrown, so the caller knows the save failed.
                MessageBox.Show("Here is an error:  " & eException.Message)
                Throw
            End Try
        End If

    End Sub


    Private Sub frmCustomerVehicle_Closing(ByVal sender As Object, _
    ByVal e As System.ComponentModel.CancelEventArgs) _
    Handles MyBase.Closing

        Dim result As DialogResult
        ' Yes saves and closes (or keeps the form open if the save fails), No closes and drops the
        ' changes, and Cancel keeps the form open.
        If DsCustomerVehicle2.HasChanges Then
            ' Display a MessageBox asking whether to save changes.
            result = MessageBox.Show _
                ("Do you want to save your changes before exiting?", _
                "Confirm Exit", MessageBoxButtons.YesNoCancel)
            If (result = DialogResult.Yes) Then
                Try
                    SaveChanges()

                Catch objException As Exception
                    MessageBox.Show(objException.Message, "Error")
                    ' Keep the form open, so the unsaved changes are not lost.
                    e.Cancel = True
                End Try
            ElseIf (result = DialogResult.Cancel) Then
                ' Stop Closed event.
                e.Cancel = True
            End If
        End If

    End Sub

    Private Sub mnuFileExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileExit.Click
        Me.Close()
    End Sub
End Class
