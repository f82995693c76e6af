''' <summary>
''' Checks that SoundValueCollection keeps six positions: a "~"-delimited string fills them and
''' drops values past the sixth, and an empty string gives six zeros. ConvertOCForSave cuts an
''' eight-value collection down to its middle six and passes six values through unchanged.
''' </summary>
Public Class SoundValueCollectionTests

    <Fact>
    Public Sub DelimitedStringRoundTripsSixPositions()
        Dim values As New SoundValueCollection("41~42~43~44~45~46~99")
        Assert.Equal(41.0, values.Item(0))
        Assert.Equal(46.0, values.Item(5))
        Assert.Equal("41~42~43~44~45~46", values.ToDelimtedString())
        Assert.Equal("0~0~0~0~0~0", New SoundValueCollection("").ToDelimtedString())
    End Sub

    <Fact>
    Public Sub ConvertOCForSaveDropsTheEndsOfAnEightBandCollection()
        Dim eight As New ObservableCollection(Of Integer)({10, 1, 2, 3, 4, 5, 6, 70})
        Assert.Equal({1, 2, 3, 4, 5, 6}, SoundValueCollection.ConvertOCForSave(eight))
        Dim six As New ObservableCollection(Of Integer)({1, 2, 3, 4, 5, 6})
        Assert.Equal({1, 2, 3, 4, 5, 6}, SoundValueCollection.ConvertOCForSave(six))
    End Sub

End Class
