Namespace My.Resources

    ''' <summary>
    ''' The images of the toolbars, read from Resources.resx.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("GarviLin.hrUniLibrary.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property Add() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Add", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Edit() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Edit", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Delete() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Delete", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Close() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Close", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Save() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Save", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property folder() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("folder", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ChuyenLop() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ChuyenLop", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property word() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("word", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Print() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Print", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property database_firebird__1_() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("database_firebird__1_", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
