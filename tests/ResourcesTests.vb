''' <summary>
''' Finds the resource class's Bitmap properties by reflection and checks that each one is square,
''' with a side length given by its name.
''' </summary>
Public Class ResourcesTests
    <Fact>
    Public Sub EveryResourceIsABitmapOfTheSizeItsNameGives()
        ' Generated resource properties are Friend Shared, so only the NonPublic and Static flags
        ' find them.
        Dim properties = GetType(Global.My.Resources.Resources).GetProperties(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).Where(Function(p) p.PropertyType Is GetType(Drawing.Bitmap)).ToList()
        Assert.Equal(10, properties.Count)
        For Each p In properties
            ' The trailing digits of the name set the side length, for example a property named
            ' Icon32 must be 32×32.
            Dim size = CInt(Text.RegularExpressions.Regex.Match(p.Name, "\d+$").Value)
            Assert.Equal(New Drawing.Size(size, size), CType(p.GetValue(Nothing), Drawing.Bitmap).Size)
        Next
    End Sub
End Class
