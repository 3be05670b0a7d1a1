Imports System.IO
Imports System.Xml.Serialization
Imports Pelvera.Office.SharePoint.Remoting.Schema
Imports Xunit

Public Class SchemaTests

    <Fact>
    Public Sub ListUpdateSchemaKeepsContentTypesWhenAttributeIsAbsent()
        Dim serializer As New XmlSerializer(GetType(ListUpdateSchema))
        Dim schema = CType(serializer.Deserialize(New StringReader("<ListUpdateSchema Title=""Docs"" EnableVersioning=""true"" />")), ListUpdateSchema)
        Assert.Equal("Docs", schema.Title)
        Assert.True(schema.EnableVersioning)
        ' Only Title and EnableVersioning appear in the XML; the absent AllowContentTypes still
        ' reads True, while the absent EnableModeration stays False.
        Assert.True(schema.AllowContentTypes)
        Assert.False(schema.EnableModeration)
    End Sub

End Class
