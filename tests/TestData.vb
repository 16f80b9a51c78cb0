Imports Npgsql

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>The rows each test puts into the site's database, emptied first.</summary>
Public Module TestData

    ''' <summary>
    ''' A single TRUNCATE empties all three tables together, so tables that reference each other are
    ''' cleared in one step. RESTART IDENTITY also resets the sequences owned by their columns.
    ''' </summary>
    Public Sub Reset()
        Execute("TRUNCATE components, bleedings, donors RESTART IDENTITY")
    End Sub

    Public Sub AddDonor(ByVal donorId As String, ByVal donorName As String, ByVal bloodGroup As String, ByVal rhFactor As String)
        ' A null blood group or Rh factor is passed as DBNull, so the column stores NULL. The
        ' blood group check test relies on this. Donor type and gender are fixed.
        Execute("INSERT INTO donors (donor_id, donor_name, donor_type, gender, blood_group, rh_factor) VALUES (@p0, @p1, 'Voluntary', 'F', @p2, @p3)",
                donorId, donorName, If(bloodGroup, CObj(DBNull.Value)), If(rhFactor, CObj(DBNull.Value)))
    End Sub

    ''' <summary>A donor of group A+ and one bled bag of theirs.</summary>
    Public Sub AddBag(ByVal bleedingCode As String, ByVal donorId As String, ByVal donorName As String, ByVal bagNo As String, Optional ByVal hoCode As String = "")
        ' Every call inserts a new donor row, so each bag in these tests uses its own donor id.
        AddDonor(donorId, donorName, "A", "+")
        ' The screening code is "SC" followed by the bleeding code. An omitted hoCode is stored as
        ' an empty string, not NULL.
        Execute("INSERT INTO bleedings (bleeding_code, donor_id, bleeded_date, screening_code, screened_date, whole_blood_bag_no, blood_volume, approved_doctor, rack, ho_code) " &
                "VALUES (@p0, @p1, '2026-12-01 10:00', @p2, '2026-12-01 09:00', @p3, 450, 'Dr. Menon', 'R1', @p4)",
                bleedingCode, donorId, "SC" & bleedingCode, bagNo, hoCode)
    End Sub

    Public Sub AddComponent(ByVal processCode As String, ByVal bleedingCode As String, ByVal component As String, ByVal componentBagNo As String, Optional ByVal processedBy As String = "Tech A")
        ' The serial, volume, expiry and rack are fixed here. The grid row assertions expect
        ' exactly these values.
        Execute("INSERT INTO components (process_code, serial_code, bleeding_code, component, component_bag_no, blood_volume, expiry_date, processed_date, processed_by, rack) " &
                "VALUES (@p0, 'S1', @p1, @p2, @p3, 50, '2027-01-01', '2026-12-01', @p4, 'F1')",
                processCode, bleedingCode, component, componentBagNo, processedBy)
    End Sub

    Private Sub Execute(ByVal sql As String, ByVal ParamArray values() As Object)
        Using conn As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("BloodBank").ConnectionString)
            conn.Open()
            Using cmd As New NpgsqlCommand(sql, conn)
                For i As Integer = 0 To values.Length - 1
                    ' Parameters are named p0, p1 and so on in the order the values are given,
                    ' matching the @p placeholders in the SQL.
                    cmd.Parameters.AddWithValue("p" & i, values(i))
                Next
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub
End Module
