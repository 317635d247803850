'''<summary>
'''  Classe di risorse fortemente tipizzata per la ricerca di stringhe localizzate e così via.
'''</summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"),  _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
 Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
Friend Module KeyResources

    Private resourceMan As Global.System.Resources.ResourceManager

    Private resourceCulture As Global.System.Globalization.CultureInfo

    '''<summary>
    '''  Restituisce l'istanza di ResourceManager nella cache utilizzata da questa classe.
    '''</summary>
    Friend Function GetResourceManager() As Global.System.Resources.ResourceManager
        If Object.ReferenceEquals(resourceMan, Nothing) Then
            Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("My.Resources.Key", GetType(KeyResources).Assembly)
            resourceMan = temp
        End If
        Return resourceMan
    End Function

    Friend Function GetResourceCulture() As Global.System.Globalization.CultureInfo
        Return resourceCulture
    End Function

    Friend Sub SetResourceCulture(ByVal value As Global.System.Globalization.CultureInfo)
        resourceCulture = value
    End Sub

    '''<summary>
    '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function GetNegozioFacile() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject("NegozioFacile", resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function GetArchive_32x321() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject("Archive_32x321", resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function GetImageCustomCode() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject("ImageCustomCode", resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function GetImageDesignerCode() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject("ImageDesignerCode", resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function GetImageMsBuild() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject("ImageMsBuild", resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function GetImagemXml() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject("ImagemXml", resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function GetImageCreateTableXml() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject("ImageCreateTableXml", resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
End Module
