Imports Horikomi_UserMath


Partial Public Class FormSikakuana2
    Inherits System.Windows.Forms.Form


#Region "表示"

#End Region

End Class
