Partial Class DS_Inward

    Partial Class DT_InwardDataTable

    End Class

End Class
