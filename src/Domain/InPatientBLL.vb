Namespace Cylaza.Mediware.CAS.Domain
    Public Class InPatientBLL
        'the discharged bed, or the discharged beds of the room when no bed is given, become vacant
        Public Function NS_DischargeBedUpdate(ByVal sBedCode As String, ByVal sRoomCode As String) As String
            Using objCon As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("HospitalDb").ConnectionString)
                objCon.Open()
                ' Only beds in status D change; a given bed code overrides the room, and an empty
                ' one frees every D bed of the room, e.g. room TR2 with TB2 and TB3 both D frees
                ' two.
                Dim objCmd As New NpgsqlCommand("UPDATE BED SET BED_STATUS = 'V' WHERE BED_STATUS = 'D' AND (BED_CODE = @BED OR (@BED = '' AND ROOM_CODE = @ROOM))", objCon)
                objCmd.Parameters.AddWithValue("BED", sBedCode)
                objCmd.Parameters.AddWithValue("ROOM", sRoomCode)
                ' Any changed row counts as Success; exceptions are not caught here and reach the
                ' caller.
                If objCmd.ExecuteNonQuery() > 0 Then
                    NS_DischargeBedUpdate = "Success"
                Else
                    NS_DischargeBedUpdate = "NotFound"
                End If
            End Using
        End Function
    End Class
End Namespace
