Imports DevExpress.Xpo
Imports CALTEVEX.COM.dati

''' <summary>
''' An article code is a prefix followed by a five-digit progressive, e.g. "AB00000042" gives
''' "AB0000004200001" for the first article under it.
''' </summary>
Friend NotInheritable Class ArticleCodeGenerator

    ''' <summary>
    ''' The next free code for the prefix: one more than the highest progressive stored under it.
    ''' </summary>
    Friend Shared Function NextArticleCode(ByVal prefix As String, ByVal uow As UnitOfWork) As String
        Dim last As Integer = 0
        Using articles As New XPCollection(Of articolo)(uow)
            For Each art As articolo In articles
                Dim progressive As Integer
                If art.idArticolo IsNot Nothing AndAlso art.idArticolo.StartsWith(prefix) AndAlso Integer.TryParse(art.idArticolo.Substring(prefix.Length), progressive) Then
                    last = Math.Max(last, progressive)
                End If
            Next
        End Using
        Return prefix & (last + 1).ToString("00000")
    End Function

    ''' <summary>
    ''' The prefix is the producer's alphabetic code followed by the category id in eight digits.
    ''' </summary>
    Friend Shared Function NextCategoryArticleCode(ByVal produttore As produttori, ByVal merceologica As Merceologiche, ByVal uow As UnitOfWork) As String
        Return NextArticleCode(produttore.codiceAlfa & merceologica.idMerceologica.ToString("00000000"), uow)
    End Function

End Class
