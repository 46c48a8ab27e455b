' Declares Searchs, a class with no members.
Imports DevExpress.XtraRichEdit.API.Native
Imports System.Data.SqlClient

Public Class Searchs

End Class
