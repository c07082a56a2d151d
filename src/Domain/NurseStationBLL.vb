Namespace Cylaza.Mediware.CAS.Domain
    Public Class NurseStationBLL
        'the outlet's nursing stations, narrowed by code and by description when given
        Public Function GetNurseStations(ByVal sOutletCode As String, ByVal sNsCode As String, ByVal sNsDesc As String) As DataTable
            Dim objTable As New DataTable
            ' An empty code or description switches that filter off; the description matches
            ' case-insensitively anywhere in NSC_DESC, so 'ward' finds 'GENERAL WARD', and % or _
            ' in it act as wildcards.
            Dim objAdapter As New NpgsqlDataAdapter("SELECT NS_CODE, NSC_DESC FROM NURSE_STATION WHERE OUTLET_CODE = @OUTLET AND (@NS = '' OR NS_CODE = @NS) AND (@DESC = '' OR NSC_DESC ILIKE '%' || @DESC || '%') ORDER BY NSC_DESC", ConfigurationManager.ConnectionStrings("HospitalDb").ConnectionString)
            objAdapter.SelectCommand.Parameters.AddWithValue("OUTLET", sOutletCode)
            objAdapter.SelectCommand.Parameters.AddWithValue("NS", sNsCode)
            objAdapter.SelectCommand.Parameters.AddWithValue("DESC", sNsDesc)
            ' Fill opens and closes the connection itself, since it is never opened here.
            objAdapter.Fill(objTable)
            GetNurseStations = objTable
        End Function
    End Class
End Namespace
