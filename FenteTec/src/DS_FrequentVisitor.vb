Partial Class DS_FrequentVisitor

    Partial Class TBL_TransactionDataTable

    End Class

End Class
