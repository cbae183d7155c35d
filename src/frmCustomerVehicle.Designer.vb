Partial Class frmCustomerVehicle
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents sbrCount As System.Windows.Forms.StatusBar
    Friend WithEvents sbpCount As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpDate As System.Windows.Forms.StatusBarPanel
    Friend WithEvents grpUpdate As System.Windows.Forms.GroupBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents grpNavigation As System.Windows.Forms.GroupBox
    Friend WithEvents btnFirst As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnLast As System.Windows.Forms.Button
    Friend WithEvents btnPrevious As System.Windows.Forms.Button
    Friend WithEvents dgrVehicle As System.Windows.Forms.DataGrid
    Friend WithEvents conCars As System.Data.SqlClient.SqlConnection
    Friend WithEvents daVehicle As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents daCustomer As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand2 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand2 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand2 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand2 As System.Data.SqlClient.SqlCommand
    Friend WithEvents DsCustomerVehicle1 As dsCustomerVehicle
    Friend WithEvents SqlSelectCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents DsCustomerVehicle2 As dsCustomerVehicle
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileExit As System.Windows.Forms.MenuItem
    Friend WithEvents grpVehicleInfo As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtInvID As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtManufacturer As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtModel As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtCarSize As System.Windows.Forms.TextBox
    Friend WithEvents cboInvID As System.Windows.Forms.ComboBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()

        Me.DsCustomerVehicle2 = New dsCustomerVehicle
        Me.grpVehicleInfo = New System.Windows.Forms.GroupBox
        Me.sbrCount = New System.Windows.Forms.StatusBar
        Me.sbpCount = New System.Windows.Forms.StatusBarPanel
        Me.sbpDate = New System.Windows.Forms.StatusBarPanel
        Me.grpUpdate = New System.Windows.Forms.GroupBox
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnEdit = New System.Windows.Forms.Button
        Me.grpNavigation = New System.Windows.Forms.GroupBox
        Me.btnFirst = New System.Windows.Forms.Button
        Me.btnNext = New System.Windows.Forms.Button
        Me.btnLast = New System.Windows.Forms.Button
        Me.btnPrevious = New System.Windows.Forms.Button
        Me.dgrVehicle = New System.Windows.Forms.DataGrid
        Me.conCars = New System.Data.SqlClient.SqlConnection
        Me.daVehicle = New System.Data.SqlClient.SqlDataAdapter
        Me.SqlDeleteCommand1 = New System.Data.SqlClient.SqlCommand
        Me.SqlInsertCommand1 = New System.Data.SqlClient.SqlCommand
        Me.SqlSelectCommand1 = New System.Data.SqlClient.SqlCommand
        Me.SqlUpdateCommand1 = New System.Data.SqlClient.SqlCommand
        Me.daCustomer = New System.Data.SqlClient.SqlDataAdapter
        Me.SqlDeleteCommand2 = New System.Data.SqlClient.SqlCommand
        Me.SqlInsertCommand2 = New System.Data.SqlClient.SqlCommand
        Me.SqlSelectCommand2 = New System.Data.SqlClient.SqlCommand
        Me.SqlUpdateCommand2 = New System.Data.SqlClient.SqlCommand
        Me.cboInvID = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.mnuFile = New System.Windows.Forms.MenuItem
        Me.mnuFileExit = New System.Windows.Forms.MenuItem
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtInvID = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtManufacturer = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtModel = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtCarSize = New System.Windows.Forms.TextBox
        CType(Me.DsCustomerVehicle2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpVehicleInfo.SuspendLayout()
        CType(Me.sbpCount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpDate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpUpdate.SuspendLayout()
        Me.grpNavigation.SuspendLayout()
        CType(Me.dgrVehicle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DsCustomerVehicle2
        '
        Me.DsCustomerVehicle2.DataSetName = "dsCustomerVehicle"
        Me.DsCustomerVehicle2.Locale = New System.Globalization.CultureInfo("en-US")
        '
        'grpVehicleInfo
        '
        Me.grpVehicleInfo.Controls.Add(Me.txtCarSize)
        Me.grpVehicleInfo.Controls.Add(Me.Label6)
        Me.grpVehicleInfo.Controls.Add(Me.txtModel)
        Me.grpVehicleInfo.Controls.Add(Me.Label5)
        Me.grpVehicleInfo.Controls.Add(Me.txtManufacturer)
        Me.grpVehicleInfo.Controls.Add(Me.Label4)
        Me.grpVehicleInfo.Controls.Add(Me.txtInvID)
        Me.grpVehicleInfo.Controls.Add(Me.Label3)
        Me.grpVehicleInfo.Location = New System.Drawing.Point(8, 128)
        Me.grpVehicleInfo.Name = "grpVehicleInfo"
        Me.grpVehicleInfo.Size = New System.Drawing.Size(416, 104)
        Me.grpVehicleInfo.TabIndex = 1
        Me.grpVehicleInfo.TabStop = False
        Me.grpVehicleInfo.Text = "Vehicle Info"
        '
        'sbrCount
        '
        Me.sbrCount.Location = New System.Drawing.Point(0, 473)
        Me.sbrCount.Name = "sbrCount"
        Me.sbrCount.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.sbpCount, Me.sbpDate})
        Me.sbrCount.ShowPanels = True
        Me.sbrCount.Size = New System.Drawing.Size(584, 24)
        Me.sbrCount.TabIndex = 5
        Me.sbpCount.Width = 150
        Me.sbpDate.Width = 150
        '
        'grpUpdate
        '
        Me.grpUpdate.Controls.Add(Me.btnSave)
        Me.grpUpdate.Controls.Add(Me.btnAdd)
        Me.grpUpdate.Controls.Add(Me.btnDelete)
        Me.grpUpdate.Controls.Add(Me.btnEdit)
        Me.grpUpdate.Location = New System.Drawing.Point(456, 80)
        Me.grpUpdate.Name = "grpUpdate"
        Me.grpUpdate.Size = New System.Drawing.Size(104, 168)
        Me.grpUpdate.TabIndex = 2
        Me.grpUpdate.TabStop = False
        Me.grpUpdate.Text = "Modify Data"
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(16, 96)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.TabIndex = 2
        Me.btnSave.Text = "&Save"
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(16, 32)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.TabIndex = 0
        Me.btnAdd.Text = "&Add"
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(16, 128)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.TabIndex = 3
        Me.btnDelete.Text = "&Delete"
        '
        'btnEdit
        '
        Me.btnEdit.Location = New System.Drawing.Point(16, 64)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.TabIndex = 1
        Me.btnEdit.Text = "&Edit"
        '
        'grpNavigation
        '
        Me.grpNavigation.Controls.Add(Me.btnFirst)
        Me.grpNavigation.Controls.Add(Me.btnNext)
        Me.grpNavigation.Controls.Add(Me.btnLast)
        Me.grpNavigation.Controls.Add(Me.btnPrevious)
        Me.grpNavigation.Location = New System.Drawing.Point(24, 248)
        Me.grpNavigation.Name = "grpNavigation"
        Me.grpNavigation.Size = New System.Drawing.Size(384, 64)
        Me.grpNavigation.TabIndex = 3
        Me.grpNavigation.TabStop = False
        Me.grpNavigation.Tag = ""
        Me.grpNavigation.Text = "Navigation"
        '
        'btnFirst
        '
        Me.btnFirst.Location = New System.Drawing.Point(24, 24)
        Me.btnFirst.Name = "btnFirst"
        Me.btnFirst.TabIndex = 0
        Me.btnFirst.Text = "&First"
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(112, 24)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.TabIndex = 1
        Me.btnNext.Text = "&Next"
        '
        'btnLast
        '
        Me.btnLast.Location = New System.Drawing.Point(288, 24)
        Me.btnLast.Name = "btnLast"
        Me.btnLast.TabIndex = 3
        Me.btnLast.Text = "&Last"
        '
        'btnPrevious
        '
        Me.btnPrevious.Location = New System.Drawing.Point(200, 24)
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.TabIndex = 2
        Me.btnPrevious.Text = "&Previous"
        '
        'dgrVehicle
        '
        Me.dgrVehicle.DataMember = ""
        Me.dgrVehicle.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgrVehicle.Location = New System.Drawing.Point(16, 328)
        Me.dgrVehicle.Name = "dgrVehicle"
        Me.dgrVehicle.Size = New System.Drawing.Size(552, 104)
        Me.dgrVehicle.TabIndex = 4
        '
        'conCars
        '
        Me.conCars.ConnectionString = My.Settings.CarsConnectionString
        '
        'daVehicle
        '
        Me.daVehicle.DeleteCommand = Me.SqlDeleteCommand1
        Me.daVehicle.InsertCommand = Me.SqlInsertCommand1
        Me.daVehicle.SelectCommand = Me.SqlSelectCommand1
        Me.daVehicle.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "Vehicle", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("Inv_ID", "Inv_ID"), New System.Data.Common.DataColumnMapping("Manuf_Name", "Manuf_Name"), New System.Data.Common.DataColumnMapping("Model", "Model"), New System.Data.Common.DataColumnMapping("CarSize", "CarSize")})})
        Me.daVehicle.UpdateCommand = Me.SqlUpdateCommand1
        '
        'SqlDeleteCommand1
        '
        Me.SqlDeleteCommand1.CommandText = "DELETE FROM Vehicle WHERE (Inv_ID = @Original_Inv_ID) AND (CarSize = @Original_Ca" & _
            "rSize) AND (Manuf_Name = @Original_Manuf_Name) AND (Model = @Original_Model)"
        Me.SqlDeleteCommand1.Connection = Me.conCars
        Me.SqlDeleteCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_Inv_ID", System.Data.SqlDbType.VarChar, 5, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Inv_ID", System.Data.DataRowVersion.Original, Nothing))
        Me.SqlDeleteCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_CarSize", System.Data.SqlDbType.VarChar, 2, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CarSize", System.Data.DataRowVersion.Original, Nothing))
        Me.SqlDeleteCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_Manuf_Name", System.Data.SqlDbType.VarChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Manuf_Name", System.Data.DataRowVersion.Original, Nothing))
        Me.SqlDeleteCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_Model", System.Data.SqlDbType.VarChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Model", System.Data.DataRowVersion.Original, Nothing))
        '
        'SqlInsertCommand1
        '
        Me.SqlInsertCommand1.CommandText = "INSERT INTO Vehicle(Inv_ID, Manuf_Name, Model, CarSize) VALUES (@Inv_ID, @Manuf_N" & _
            "ame, @Model, @CarSize); SELECT Inv_ID, Manuf_Name, Model, CarSize FROM Vehicle W" & _
            "HERE (Inv_ID = @Inv_ID)"
        Me.SqlInsertCommand1.Connection = Me.conCars
        Me.SqlInsertCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Inv_ID", System.Data.SqlDbType.VarChar, 5, "Inv_ID"))
        Me.SqlInsertCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Manuf_Name", System.Data.SqlDbType.VarChar, 50, "Manuf_Name"))
        Me.SqlInsertCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Model", System.Data.SqlDbType.VarChar, 50, "Model"))
        Me.SqlInsertCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@CarSize", System.Data.SqlDbType.VarChar, 2, "CarSize"))
        '
        'SqlSelectCommand1
        '
        Me.SqlSelectCommand1.CommandText = "SELECT Inv_ID, Manuf_Name, Model, CarSize FROM Vehicle"
        Me.SqlSelectCommand1.Connection = Me.conCars
        '
        'SqlUpdateCommand1
        '
        Me.SqlUpdateCommand1.CommandText = "UPDATE Vehicle SET Inv_ID = @Inv_ID, Manuf_Name = @Manuf_Name, Model = @Model, Ca" & _
            "rSize = @CarSize WHERE (Inv_ID = @Original_Inv_ID) AND (CarSize = @Original_Car" & _
            "Size) AND (Manuf_Name = @Original_Manuf_Name) AND (Model = @Original_Model); SE" & _
            "LECT Inv_ID, Manuf_Name, Model, CarSize FROM Vehicle WHERE (Inv_ID = @Inv_ID)"
        Me.SqlUpdateCommand1.Connection = Me.conCars
        Me.SqlUpdateCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Inv_ID", System.Data.SqlDbType.VarChar, 5, "Inv_ID"))
        Me.SqlUpdateCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Manuf_Name", System.Data.SqlDbType.VarChar, 50, "Manuf_Name"))
        Me.SqlUpdateCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Model", System.Data.SqlDbType.VarChar, 50, "Model"))
        Me.SqlUpdateCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@CarSize", System.Data.SqlDbType.VarChar, 2, "CarSize"))
        Me.SqlUpdateCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_Inv_ID", System.Data.SqlDbType.VarChar, 5, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Inv_ID", System.Data.DataRowVersion.Original, Nothing))
        Me.SqlUpdateCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_CarSize", System.Data.SqlDbType.VarChar, 2, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CarSize", System.Data.DataRowVersion.Original, Nothing))
        Me.SqlUpdateCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_Manuf_Name", System.Data.SqlDbType.VarChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Manuf_Name", System.Data.DataRowVersion.Original, Nothing))
        Me.SqlUpdateCommand1.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_Model", System.Data.SqlDbType.VarChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Model", System.Data.DataRowVersion.Original, Nothing))
        '
        'daCustomer
        '
        Me.daCustomer.DeleteCommand = Me.SqlDeleteCommand2
        Me.daCustomer.InsertCommand = Me.SqlInsertCommand2
        Me.daCustomer.SelectCommand = Me.SqlSelectCommand2
        Me.daCustomer.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "Customer", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("LName", "LName"), New System.Data.Common.DataColumnMapping("FName", "FName"), New System.Data.Common.DataColumnMapping("Phone", "Phone"), New System.Data.Common.DataColumnMapping("Street", "Street"), New System.Data.Common.DataColumnMapping("City", "City"), New System.Data.Common.DataColumnMapping("State", "State"), New System.Data.Common.DataColumnMapping("Zip", "Zip"), New System.Data.Common.DataColumnMapping("Inv_ID", "Inv_ID"), New System.Data.Common.DataColumnMapping("Drivers_License", "Drivers_License"), New System.Data.Common.DataColumnMapping("RentalDate", "RentalDate")})})
        Me.daCustomer.UpdateCommand = Me.SqlUpdateCommand2
        '
        'SqlDeleteCommand2
        '
        Me.SqlDeleteCommand2.CommandText = "DELETE FROM Customer WHERE (Phone = @Original_Phone) AND (City = @Original_City " & _
            "OR @Original_City IS NULL AND City IS NULL) AND (Drivers_License = @Original_Dri" & _
            "vers_License) AND (FName = @Original_FName) AND (Inv_ID = @Original_Inv_ID) AND " & _
            "(LName = @Original_LName) AND (RentalDate = @Original_RentalDate) AND (State = @" & _
            "Original_State OR @Original_State IS NULL AND State IS NULL) AND (Street = @Orig" & _
            "inal_Street OR @Original_Street IS NULL AND Street IS NULL) AND (Zip = @Original" & _
            "_Zip OR @Original_Zip IS NULL AND Zip IS NULL)"
        Me.SqlDeleteCommand2.Connection = Me.conCars
        Me.SqlDeleteCommand2.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_Phone", System.Data.SqlDbType.VarChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Phone", System.Data.DataRowVersion.Original, Nothing))
        Me.SqlDeleteCommand2.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_City", System.Data.SqlDbType.VarChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "City", System.Data.DataRowVersion.Original, Nothing))
        Me.SqlDeleteCommand2.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_Drivers_License", System.Data.SqlDbType.VarChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Drivers_License", System.Data.DataRowVersion.Original, Nothing))
        Me.SqlDeleteCommand2.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_FName", System.Data.SqlDbType.VarChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FName", System.Data.DataRowVersion.Original, Nothing))
        Me.SqlDeleteCommand2.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_Inv_ID", System.Data.SqlDbType.VarChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Inv_ID", System.Data.DataRowVersion.Original, Nothing))
        Me.SqlDeleteCommand2.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_LName", System.Data.SqlDbType.VarChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "LName", System.Data.DataRowVersion.Original, Nothing))
        Me.SqlDeleteCommand2.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_RentalDate", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "RentalDate", System.Data.DataRowVersion.Original, Nothing))
        Me.SqlDeleteCommand2.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_State", System.Data.SqlDbType.VarChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "State", System.Data.DataRowVersion.Original, Nothing))
        Me.SqlDeleteCommand2.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_Street", System.Data.SqlDbType.VarChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Street", System.Data.DataRowVersion.Original, Nothing))
        Me.SqlDeleteCommand2.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_Zip", System.Data.SqlDbType.VarChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Zip", System.Data.DataRowVersion.Original, Nothing))
        '
        'SqlInsertCommand2
        '
        Me.SqlInsertCommand2.CommandText = "INSERT INTO Customer(LName, FName, Phone, Street, City, State, Zip, Inv_ID, Drive" & _
            "rs_License, RentalDate) VALUES (@LName, @FName, @Phone, @Street, @City, @State, " & _
            "@Zip, @Inv_ID, @Drivers_License, @RentalDate); SELECT LName, FName, Phone, Stree" & _
            "t, City, State, Zip, Inv_ID, Drivers_License, RentalDate FROM Customer WHERE (Ph" & _
            "one = @Phone)"
        Me.SqlInsertCommand2.Connection = Me.conCars
        Me.SqlInsertCommand2.Parameters.Add(New System.Data.SqlClient.SqlParameter("@LName", System.Data.SqlDbType.VarChar, 50, "LName"))
        Me.SqlInsertCommand2.Parameters.Add(New System.Data.SqlClient.SqlParameter("@FName", System.Data.SqlDbType.VarChar, 50, "FName"))
        Me.SqlInsertCommand2.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Phone", System.Data.SqlDbType.VarChar, 50, "Phone"))
        Me.SqlInsertCommand2.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Street", System.Data.SqlDbType.VarChar, 50, "Street"))
        Me.SqlInsertCommand2.Parameters.Add(New System.Data.SqlClient.SqlParameter("@City", System.Data.SqlDbType.VarChar, 50, "City"))
        Me.SqlInsertCommand2.Parameters.Add(New System.Data.SqlClient.SqlParameter("@State", System.Data.SqlDbType.VarChar, 50, "State"))
        Me.SqlInsertCommand2.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Zip", System.Data.SqlDbType.VarChar, 50, "Zip"))
        Me.SqlInsertCommand2.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Inv_ID", System.Data.SqlDbType.VarChar, 50, "Inv_ID"))
        Me.SqlInsertCommand2.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Drivers_License", System.Data.SqlDbType.VarChar, 50, "Drivers_License"))
        Me.SqlInsertCommand2.Parameters.Add(New System.Data.SqlClient.SqlParameter("@RentalDate", System.Data.SqlDbType.DateTime, 8, "RentalDate"))
        '
        'SqlSelectCommand2
        '
        Me.SqlSelectCommand2.CommandText = "SELECT LName, FName, Phone, Street, City, State, Zip, Inv_ID, Drivers_License, Re" & _
            "ntalDate FROM Customer"
        Me.SqlSelectCommand2.Connection = Me.conCars
        '
        'SqlUpdateCommand2
        '
        Me.SqlUpdateCommand2.CommandText = "UPDATE Customer SET LName = @LName, FName = @FName, Phone = @Phone, Street = @Str" & _
            "eet, City = @City, State = @State, Zip = @Zip, Inv_ID = @Inv_ID, Drivers_License" & _
            " = @Drivers_License, RentalDate = @RentalDate WHERE (Phone = @Original_Phone) AN" & _
            "D (City = @Original_City OR @Original_City IS NULL AND City IS NULL) AND (Driver" & _
            "s_License = @Original_Drivers_License) AND (FName = @Original_FName) AND (Inv_ID" & _
            " = @Original_Inv_ID) AND (LName = @Original_LName) AND (RentalDate = @Original_R" & _
            "entalDate) AND (State = @Original_State OR @Original_State IS NULL AND State IS " & _
            "NULL) AND (Street = @Original_Street OR @Original_Street IS NULL AND Street IS N" & _
            "ULL) AND (Zip = @Original_Zip OR @Original_Zip IS NULL AND Zip IS NULL); SELECT " & _
            "LName, FName, Phone, Street, City, State, Zip, Inv_ID, Drivers_License, RentalDat" & _
            "e FROM Customer WHERE (Phone = @Phone)"
        Me.SqlUpdateCommand2.Connection = Me.conCars
        Me.SqlUpdateCommand2.Parameters.Add(New System.Data.SqlClient.SqlParameter("@LName", System.Data.SqlDbType.VarChar, 50, "LName"))
        Me.SqlUpdateCommand2.Parameters.Add(New System.Data.SqlClient.SqlParameter("@FName", System.Data.SqlDbType.VarChar, 50, "FName"))
        Me.SqlUpdateCommand2.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Phone", System.Data.SqlDbType.VarChar, 50, "Phone"))
        Me.SqlUpdateCommand2.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Street", System.Data.SqlDbType.VarChar, 50, "Street"))
        Me.SqlUpdateCommand2.Parameters.Add(New System.Data.SqlClient.SqlParameter("@City", System.Data.SqlDbType.VarChar, 50, "City"))
        Me.SqlUpdateCommand2.Parameters.Add(New System.Data.SqlClient.SqlParameter("@State", System.Data.SqlDbType.VarChar, 50, "State"))
        Me.SqlUpdateCommand2.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Zip", System.Data.SqlDbType.VarChar, 50, "Zip"))
        Me.SqlUpdateCommand2.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Inv_ID", System.Data.SqlDbType.VarChar, 50, "Inv_ID"))
        Me.SqlUpdateCommand2.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Drivers_License", System.Data.SqlDbType.VarChar, 50, "Drivers_License"))
        Me.SqlUpdateCommand2.Parameters.Add(New System.Data.SqlClient.SqlParameter("@RentalDate", System.Data.SqlDbType.DateTime, 8, "RentalDate"))
        Me.SqlUpdateCommand2.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_Phone", System.Data.SqlDbType.VarChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Phone", System.Data.DataRowVersion.Original, Nothing))
        Me.SqlUpdateCommand2.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_City", System.Data.SqlDbType.VarChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "City", System.Data.DataRowVersion.Original, Nothing))
        Me.SqlUpdateCommand2.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_Drivers_License", System.Data.SqlDbType.VarChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Drivers_License", System.Data.DataRowVersion.Original, Nothing))
        Me.SqlUpdateCommand2.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_FName", System.Data.SqlDbType.VarChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FName", System.Data.DataRowVersion.Original, Nothing))
        Me.SqlUpdateCommand2.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_Inv_ID", System.Data.SqlDbType.VarChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Inv_ID", System.Data.DataRowVersion.Original, Nothing))
        Me.SqlUpdateCommand2.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_LName", System.Data.SqlDbType.VarChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "LName", System.Data.DataRowVersion.Original, Nothing))
        Me.SqlUpdateCommand2.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_RentalDate", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "RentalDate", System.Data.DataRowVersion.Original, Nothing))
        Me.SqlUpdateCommand2.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_State", System.Data.SqlDbType.VarChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "State", System.Data.DataRowVersion.Original, Nothing))
        Me.SqlUpdateCommand2.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_Street", System.Data.SqlDbType.VarChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Street", System.Data.DataRowVersion.Original, Nothing))
        Me.SqlUpdateCommand2.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_Zip", System.Data.SqlDbType.VarChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Zip", System.Data.DataRowVersion.Original, Nothing))
        '
        'cboInvID
        '
        Me.cboInvID.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DsCustomerVehicle2, "Vehicle.Inv_ID"))
        Me.cboInvID.DataSource = Me.DsCustomerVehicle2
        Me.cboInvID.DisplayMember = "Vehicle.Inv_ID"
        Me.cboInvID.Location = New System.Drawing.Point(160, 88)
        Me.cboInvID.Name = "cboInvID"
        Me.cboInvID.Size = New System.Drawing.Size(256, 21)
        Me.cboInvID.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 88)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(152, 24)
        Me.Label2.TabIndex = 39
        Me.Label2.Text = "Select an inventory number:"
        '
        'lblTitle
        '
        Me.lblTitle.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(48, 16)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(480, 48)
        Me.lblTitle.TabIndex = 30
        Me.lblTitle.Text = "Redwood Auto Hire"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile})
        '
        'mnuFile
        '
        Me.mnuFile.Index = 0
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFileExit})
        Me.mnuFile.Text = "&File"
        '
        'mnuFileExit
        '
        Me.mnuFileExit.Index = 0
        Me.mnuFileExit.Text = "E&xit"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(16, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 24)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Inventory ID:"
        '
        'txtInvID
        '
        Me.txtInvID.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DsCustomerVehicle2, "Vehicle.Inv_ID"))
        Me.txtInvID.Location = New System.Drawing.Point(96, 24)
        Me.txtInvID.Name = "txtInvID"
        Me.txtInvID.Size = New System.Drawing.Size(88, 20)
        Me.txtInvID.TabIndex = 1
        Me.txtInvID.Text = " "
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(192, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 24)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Manufacturer:"
        '
        'txtManufacturer
        '
        Me.txtManufacturer.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DsCustomerVehicle2, "Vehicle.Manuf_Name"))
        Me.txtManufacturer.Location = New System.Drawing.Point(272, 24)
        Me.txtManufacturer.Name = "txtManufacturer"
        Me.txtManufacturer.Size = New System.Drawing.Size(128, 20)
        Me.txtManufacturer.TabIndex = 3
        Me.txtManufacturer.Text = " "
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 64)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 16)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Model:"
        '
        'txtModel
        '
        Me.txtModel.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DsCustomerVehicle2, "Vehicle.Model"))
        Me.txtModel.Location = New System.Drawing.Point(72, 64)
        Me.txtModel.Name = "txtModel"
        Me.txtModel.Size = New System.Drawing.Size(112, 20)
        Me.txtModel.TabIndex = 5
        Me.txtModel.Text = " "
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(192, 64)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(56, 24)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "Car size:"
        '
        'txtCarSize
        '
        Me.txtCarSize.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DsCustomerVehicle2, "Vehicle.CarSize"))
        Me.txtCarSize.Location = New System.Drawing.Point(256, 64)
        Me.txtCarSize.Name = "txtCarSize"
        Me.txtCarSize.TabIndex = 7
        Me.txtCarSize.Text = " "
        '
        'frmCustomerVehicle
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(584, 497)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cboInvID)
        Me.Controls.Add(Me.dgrVehicle)
        Me.Controls.Add(Me.grpVehicleInfo)
        Me.Controls.Add(Me.sbrCount)
        Me.Controls.Add(Me.grpUpdate)
        Me.Controls.Add(Me.grpNavigation)
        Me.Controls.Add(Me.lblTitle)
        Me.Menu = Me.MainMenu1
        Me.Name = "frmCustomerVehicle"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Redwood Auto Hire Vehicle Information"
        CType(Me.DsCustomerVehicle2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpVehicleInfo.ResumeLayout(False)
        CType(Me.sbpCount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpDate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpUpdate.ResumeLayout(False)
        Me.grpNavigation.ResumeLayout(False)
        CType(Me.dgrVehicle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
