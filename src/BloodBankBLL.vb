Imports System.Configuration
Imports Npgsql

Namespace Cylaza.Sysatro.CAS
    ''' <summary>
    ''' The blood bank's business layer on PostgreSQL (tables: App_Data/BloodBank.sql). A search
    ''' value that is empty applies no condition; any other keeps the rows whose column contains it,
    ''' case aside. A non-empty HoCode keeps that hospital's rows only.
    ''' </summary>
    Public Class BloodBankBLL

        ''' <summary>The blood group as shown and searched: the group, then the Rh factor (A+).</summary>
        Private Const BloodGroupColumn As String = "concat(d.blood_group, d.rh_factor)"

        Private Shared ReadOnly Property ConnectionString() As String
            Get
                Return ConfigurationManager.ConnectionStrings("BloodBank").ConnectionString
            End Get
        End Property

        ''' <summary>
        ''' The bled bags of the stock list. OnlyWaiting True keeps the bags not yet separated into
        ''' components, False gives all of them.
        ''' </summary>
        Public Function GetBleededDonorsDetails(ByVal OnlyWaiting As Boolean, ByVal BleedingCode As String, ByVal ScreeningCode As String, ByVal DonorID As String, ByVal DonorName As String, ByVal DonorType As String, ByVal Gender As String, ByVal BloodGroup As String, ByVal WholeBloodBagNo As String, ByVal Rack As String, ByVal HoCode As String) As DataTable
            Dim sql As String = "SELECT b.bleeding_code AS ""BleedingRefernceCode"", b.donor_id AS ""DonorID"", " &
                "to_char(b.bleeded_date, 'DD/MM/YYYY') AS ""BleededDate"", b.screening_code AS ""ScreeningReferenceCode"", " &
                "to_char(b.screened_date, 'DD/MM/YYYY') AS ""ScreenedDate"", d.donor_name AS ""DonorName"", " &
                "d.donor_type AS ""DonorType"", d.gender AS ""Gender"", " & BloodGroupColumn & " AS ""BloodGroup"", " &
                "b.whole_blood_bag_no AS ""WholeBloodBagNo"", b.blood_volume AS ""BloodVolumeInBag"", " &
                "b.approved_doctor AS ""BleedingApprovedDoctor"", b.specialization AS ""Specilization"", " &
                "b.department AS ""Department"", b.lab_technician AS ""LabTechnician"", b.rack AS ""Rack"" " &
                "FROM bleedings b JOIN donors d ON d.donor_id = b.donor_id WHERE TRUE"
            If OnlyWaiting Then
                sql &= " AND NOT EXISTS (SELECT 1 FROM components c WHERE c.bleeding_code = b.bleeding_code)"
            End If
            Return Fill(sql, "b.bleeded_date, b.bleeding_code", HoCode,
                "b.bleeding_code", BleedingCode, "b.screening_code", ScreeningCode, "b.donor_id", DonorID,
                "d.donor_name", DonorName, "d.donor_type", DonorType, "d.gender", Gender,
                BloodGroupColumn, BloodGroup, "b.whole_blood_bag_no", WholeBloodBagNo, "b.rack", Rack)
        End Function

        ''' <summary>The components separated from the bled bags, for the component grid.</summary>
        Public Function GetComponentWiseDetails(ByVal ProcessCode As String, ByVal BleedCode As String, ByVal BloodGroup As String, ByVal WholeBloodBagNo As String, ByVal Component As String, ByVal ComponentBagNo As String, ByVal ProcessedBy As String, ByVal HoCode As String) As DataTable
            Dim sql As String = "SELECT c.process_code AS ""ProcessCode"", c.serial_code AS ""SerialCode"", " &
                "c.bleeding_code AS ""BleedCode"", b.whole_blood_bag_no AS ""WholeBloodBagNo"", c.component AS ""Component"", " &
                "c.component_bag_no AS ""ComponentBagNo"", c.blood_volume AS ""BloodVolume"", c.expiry_date AS ""ExpiryDate"", " &
                "c.remarks AS ""Remarks"", c.processed_date AS ""ProcessedDate"", c.processed_by AS ""ProcessedBy"", " &
                "c.rack AS ""Rack"", c.component_code AS ""ComponentCode"" " &
                "FROM components c JOIN bleedings b ON b.bleeding_code = c.bleeding_code " &
                "JOIN donors d ON d.donor_id = b.donor_id WHERE TRUE"
            Return Fill(sql, "c.component_code", HoCode,
                "c.process_code", ProcessCode, "c.bleeding_code", BleedCode, BloodGroupColumn, BloodGroup,
                "b.whole_blood_bag_no", WholeBloodBagNo, "c.component", Component, "c.component_bag_no", ComponentBagNo,
                "c.processed_by", ProcessedBy)
        End Function

        ''' <summary>Whether the donor's blood group is recorded; False for an unknown donor.</summary>
        Public Function CheckIfBloodGroupUpdated(ByVal DonorID As String) As Boolean
            Return IsRecorded("blood_group", DonorID)
        End Function

        ''' <summary>Whether the donor's Rh factor is recorded; False for an unknown donor.</summary>
        Public Function CheckIfRhUpdated(ByVal DonorID As String) As Boolean
            Return IsRecorded("rh_factor", DonorID)
        End Function

        Private Shared Function IsRecorded(ByVal column As String, ByVal DonorID As String) As Boolean
            Using conn As New NpgsqlConnection(ConnectionString)
                conn.Open()
                Using cmd As New NpgsqlCommand("SELECT count(*) FROM donors WHERE donor_id = @donor AND coalesce(" & column & ", '') <> ''", conn)
                    cmd.Parameters.AddWithValue("donor", If(DonorID, ""))
                    Return CLng(cmd.ExecuteScalar()) > 0
                End Using
            End Using
        End Function

        ''' <summary>
        ''' Runs sql, whose WHERE clause is open, adding the hospital condition and one "contains"
        ''' condition for each non-empty value of columnsAndValues (column, value, column, value...).
        ''' </summary>
        Private Shared Function Fill(ByVal sql As String, ByVal orderBy As String, ByVal HoCode As String, ByVal ParamArray columnsAndValues() As String) As DataTable
            Using cmd As New NpgsqlCommand()
                If Not String.IsNullOrEmpty(HoCode) Then
                    sql &= " AND b.ho_code = @hocode"
                    cmd.Parameters.AddWithValue("hocode", HoCode)
                End If
                For i As Integer = 0 To columnsAndValues.Length - 1 Step 2
                    If Not String.IsNullOrEmpty(columnsAndValues(i + 1)) Then
                        sql &= " AND strpos(lower(" & columnsAndValues(i) & "), lower(@p" & i & ")) > 0"
                        cmd.Parameters.AddWithValue("p" & i, columnsAndValues(i + 1))
                    End If
                Next
                cmd.CommandText = sql & " ORDER BY " & orderBy
                Using conn As New NpgsqlConnection(ConnectionString)
                    cmd.Connection = conn
                    Dim table As New DataTable
                    Using adapter As New NpgsqlDataAdapter(cmd)
                        adapter.Fill(table)
                    End Using
                    Return table
                End Using
            End Using
        End Function
    End Class
End Namespace
