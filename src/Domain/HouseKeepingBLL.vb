Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>
    ''' Writes cleaning requests to the CLEANING_REQUEST table, one row per bed.
    ''' </summary>
    Public Class HouseKeepingBLL
        'keeps one cleaning row a bed: updates the bed's row, or inserts it
        Public Function updateCompleteClRequest(ByVal objRequest As Cylaza.Mediware.CAS.Core.CleaningRequestDto) As Boolean
            Try
                ' Opens its own connection from the HospitalDb connection string; Using closes it
                ' even when the command fails.
                Using objCon As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("HospitalDb").ConnectionString)
                    objCon.Open()
                    ' ON CONFLICT (BED_CODE) needs a unique key on BED_CODE; the first request for
                    ' a bed inserts, later ones overwrite every other column, e.g. two calls for
                    ' TB5 leave one row holding the second call's values.
                    Dim objCmd As New NpgsqlCommand("INSERT INTO CLEANING_REQUEST (BED_CODE, MH_CODE, CLEANED_DATE, STATUS, REMARKS, EMP_ID, CLEANED_LOCATION, REQ_FROM, DO_CODE, IP_NO) VALUES (@BED, @MH, @DATE, @STATUS, @REMARKS, @EMP, @LOCATION, @FROM, @DO, @IP) " &
                        "ON CONFLICT (BED_CODE) DO UPDATE SET (MH_CODE, CLEANED_DATE, STATUS, REMARKS, EMP_ID, CLEANED_LOCATION, REQ_FROM, DO_CODE, IP_NO) = (@MH, @DATE, @STATUS, @REMARKS, @EMP, @LOCATION, @FROM, @DO, @IP)", objCon)
                    objCmd.Parameters.AddWithValue("BED", objRequest.sbedcode)
                    objCmd.Parameters.AddWithValue("MH", objRequest.MH_CODE)
                    objCmd.Parameters.AddWithValue("DATE", objRequest.dtCleanedDate)
                    objCmd.Parameters.AddWithValue("STATUS", objRequest.cStatus)
                    objCmd.Parameters.AddWithValue("REMARKS", objRequest.sRemarks)
                    objCmd.Parameters.AddWithValue("EMP", objRequest.sEmpId)
                    objCmd.Parameters.AddWithValue("LOCATION", objRequest.sCleanedLocation)
                    objCmd.Parameters.AddWithValue("FROM", objRequest.ReqFrom)
                    objCmd.Parameters.AddWithValue("DO", objRequest.DoCode)
                    objCmd.Parameters.AddWithValue("IP", objRequest.ipno)
                    ' PostgreSQL counts one affected row for either the insert or the update, so a
                    ' successful call returns True.
                    updateCompleteClRequest = objCmd.ExecuteNonQuery() = 1
                End Using
            Catch ex As Exception
                ' Any failure, from connecting to a rejected value, is reported only as False and
                ' the exception is discarded.
                updateCompleteClRequest = False
            End Try
        End Function
    End Class
End Namespace
