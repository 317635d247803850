Imports DevExpress.Xpo

' The shop database's persistent classes: the tables that the import copies, and logMov, the stock log.
' Each class holds only the members that the program reads or sets.
Namespace Global.CALTEVEX.COM.dati

    ''' <summary>
    ''' Every table is keyed by gid and records when a row was created and last changed.
    ''' </summary>
    Public MustInherit Class basePersistente
        Inherits XPBaseObject

        ''' <summary>
        ''' The constructor only forwards the session, which ties each object to the Session or
        ''' UnitOfWork that loads or creates it; ArticleCodeGenerator, for example, reads articolo
        ''' rows through the caller's UnitOfWork.
        ''' </summary>
        Protected Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub

        ''' <summary>
        ''' XPBaseObject brings no key of its own, so gid is declared here as the primary key of
        ''' every derived table. Key() is given without AutoGenerate, so XPO does not fill the Guid
        ''' itself: it writes whatever gid the object holds when saved, and code that creates rows
        ''' has to give each one a distinct value.
        ''' </summary>
        <Key()>
        Public Property gid As Guid
        ''' <summary>
        ''' No code in these classes sets dataCreazione or dataUltimaModifica; they are plain Date
        ''' columns, and any code that creates or changes a row has to set them itself.
        ''' </summary>
        Public Property dataCreazione As Date
        Public Property dataUltimaModifica As Date
    End Class

    ''' <summary>
    ''' XPO maps a class, by default, to the table named after it and each public property to the
    ''' column of the same name. Renaming a class or property here therefore points it at another
    ''' table or column. A class like this one declares no members of its own, so only gid and the
    ''' two dates are read or written through it.
    ''' </summary>
    Public Class regimeFiscale
        Inherits basePersistente

        ''' <summary>
        ''' Each derived class repeats this public constructor taking a Session, because XPO creates
        ''' the objects it loads through such a constructor; a class without one could not be read
        ''' back from its table.
        ''' </summary>
        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class tipoCliente
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class azi
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class agente
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class banca
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class buoni
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class causaliTrasporto
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class nazione
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class pagamento
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    ''' <summary>
    ''' Of this table the program reads only codiceAlfa, which NextCategoryArticleCode puts at the
    ''' start of every article code it builds.
    ''' </summary>
    Public Class produttori
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub

        ''' <summary>
        ''' codiceAlfa is joined to the category digits exactly as stored, so its length decides
        ''' where those digits begin. For example, "XY" with category 7 gives the prefix
        ''' "XY00000007". A Nothing value joins as an empty text in VB, so the prefix would then
        ''' start straight with the digits.
        ''' </summary>
        Public Property codiceAlfa As String
    End Class

    ''' <summary>
    ''' Of this table the program reads only idMerceologica, which becomes the second half of an
    ''' article prefix.
    ''' </summary>
    Public Class Merceologiche
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub

        ''' <summary>
        ''' Formatting with "00000000" only pads: 7 becomes "00000007", while a value of nine digits
        ''' or more is written in full and lengthens the prefix. A negative value keeps its sign, so
        ''' -7 gives "-00000007".
        ''' </summary>
        Public Property idMerceologica As Integer
    End Class

    Public Class staff
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class listino
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class cliente
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class clienteSede
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class clienteConto
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class cliente_contatto
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class cliente_contatto_tipo
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class codiceIVA_natura
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class codiciIVA
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub

        Public Property Percentuale As Decimal
    End Class

    Public Class colore
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class contatti
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class conto
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class contoAcquisto
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class coppa
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class Dipartimenti
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class fornitore
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class genere
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class giftCard
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class giftCardsMovimento
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class permesso
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class postazioni
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub

        Public Property descrizione As String
    End Class

    Public Class promozione
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class sconto
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class stagione
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class tgSistema
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class taglia
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class tessuti
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class tINI
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class tipoPagamento
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class unitaDiMisura
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class vettore
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class famiglia
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class Costanti
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    ''' <summary>
    ''' articolo is the one table whose own columns the shown code reads: NextArticleCode loads
    ''' every row through an XPCollection on the caller's UnitOfWork and inspects idArticolo.
    ''' </summary>
    Public Class articolo
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub

        ''' <summary>
        ''' idArticolo holds the article code. NextArticleCode skips rows where it is Nothing, does
        ''' not start with the prefix, or has text after the prefix that is not a whole number. From
        ''' the rest it takes the highest number. For example, with prefix "XY00000007", stored
        ''' codes "XY0000000700012" and "XY0000000700003" give 12, so the next code is
        ''' "XY0000000700013". TryParse accepts more than five digits: "XY00000007123456" reads as
        ''' 123456, and the next code becomes "XY00000007123457".
        ''' </summary>
        Public Property idArticolo As String
        Public Property descrizione As String
        Public Property descrizioneCassa As String
        ''' <summary>
        ''' These five properties are typed as persistent classes, so XPO maps each one to a
        ''' reference column holding the referenced row's gid. Reading one returns the object from
        ''' that table. NextCategoryArticleCode takes its produttori and Merceologiche as arguments
        ''' rather than from here.
        ''' </summary>
        Public Property idProduttore As produttori
        Public Property idMerceologica As Merceologiche
        Public Property idCodiceIVA As codiciIVA
        Public Property idDipartimento As Dipartimenti
        Public Property fornitore As fornitore
        ''' <summary>
        ''' The four price columns and the three quantity columns below are separate Decimal columns
        ''' with no rule in this class linking them to each other or to the Percentuale of
        ''' idCodiceIVA. Any relation between them has to be kept by the code that writes them.
        ''' </summary>
        Public Property listinoVenditaIvato As Decimal
        Public Property listinoVendita As Decimal
        Public Property prezzoAcquisto As Decimal
        Public Property prezzoAcquistoIvato As Decimal
        Public Property carico As Decimal
        Public Property scarico As Decimal
        Public Property giacenza As Decimal
        Public Property movimentaMagazzino As Boolean
    End Class

    Public Class articoloImmagine
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class contratto
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class articoloInNoleggio
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class fatturaTipi
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class fattureSerie
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class docTes
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class docRig
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class datiFattura
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class docTesPagamento
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class documentoDiSpesa_Tes
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class documentoDiSpesa_Rig
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class documentoDiSpesa_Scadenza
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class fidelityTipiMovimento
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class fidelityPremio
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class fidelityArticoloScaricato
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class fidelityPuntiTipoCliente
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class fidelityPunto
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class listinoArticolo
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class lotto
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class ordineTes
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class ordineRig
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class ordineLotto
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class promozioneArticolo
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class savedDocTes
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class savedDocRig
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class savedDocDati
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class affiliazioniRisultato
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class AffiliazioniSetting
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class appuntamento
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class appuntamentoArticoli
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class artfor
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class articoliCollegati
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class categoriaWeb
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class categoriaWebML
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class articoloCategorieWeb
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class gruppoStatistico
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class articoloGruppoStatistico
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class articoloUpsell
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class aziRisorse
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class cab
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class contante
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class chiusura
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class chiusuraConteggio
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class clienteServizi
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class eCLanguage
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class famigliaCategorieWeb
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class famigliaImmagine
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class immaginiArticolo
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class movimentiDiCassa
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class movimento
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class msgTemplate
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class riparazioneLaboratorio
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class riparazioneStato
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class riparazione
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class riparazioneDocumento
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class riparazioneNote
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class riparazioneRiga
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class riparazioneStatoHistory
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class sede_ddtTes
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class sede_ddtRig
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class webCliente
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class webOrdine
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class webOrdineRig
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class docCaricoTipo
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class docCaricoTes
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class docCaricoRig
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class tag
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class userLogMov
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class layouts
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class tagClienti
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class coupon
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class coupon_articolo
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class email_account
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class coupon_code
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class origine_documento
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class tipo_pagamento_scontrino
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    Public Class webCustomField
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub
    End Class

    ''' <summary>
    ''' logMov is the stock log's table. Unlike most classes here it declares its own columns, so
    ''' the program writes rows of it and not only reads them.
    ''' </summary>
    Public Class logMov
        Inherits basePersistente

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub

        ''' <summary>
        ''' chiamante, tipo and descrizione are free text with no length or value rule in this
        ''' class, so any text, or Nothing, is stored as given.
        ''' </summary>
        Public Property chiamante As String
        Public Property tipo As String
        Public Property descrizione As String
        ''' <summary>
        ''' qta is a Decimal with no constraint here, so a log row can carry a quantity of any sign
        ''' or zero.
        ''' </summary>
        Public Property qta As Decimal
    End Class

End Namespace
