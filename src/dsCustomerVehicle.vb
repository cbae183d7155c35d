''' <summary>
''' The Cars database's Vehicle and Customer tables, with the columns the data adapters map. A
''' vehicle's customer rows hang on it through Inv_ID, so removing a vehicle removes them too.
''' </summary>
Public Class dsCustomerVehicle
    Inherits DataSet

    Public Sub New()
        MyBase.New()

        Dim tblVehicle As DataTable = Tables.Add("Vehicle")
        For Each strColumn As String In New String() {"Inv_ID", "Manuf_Name", "Model", "CarSize"}
            tblVehicle.Columns.Add(strColumn, GetType(String))
        Next

        Dim tblCustomer As DataTable = Tables.Add("Customer")
        For Each strColumn As String In New String() {"LName", "FName", "Phone", "Street", "City", _
            "State", "Zip", "Inv_ID", "Drivers_License"}
            tblCustomer.Columns.Add(strColumn, GetType(String))
        Next
        tblCustomer.Columns.Add("RentalDate", GetType(Date))

        Relations.Add("VehicleCustomer", tblVehicle.Columns("Inv_ID"), tblCustomer.Columns("Inv_ID"))
    End Sub

    Public ReadOnly Property Customer() As DataTable
        Get
            Return Tables("Customer")
        End Get
    End Property
End Class
