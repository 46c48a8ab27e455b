''' <summary>
''' Grid column binds by DataPropertyName, so bound data needs a Ten_thong_ke_bieu_mau field.
''' </summary>
Public Class frmBieuMauThongkeList

End Class
