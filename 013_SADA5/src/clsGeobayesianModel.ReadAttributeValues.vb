Partial Public Class clsGeobayesianModel

   ''' <summary>
   ''' Reads back the alpha, beta and colour of each attribute from the table
   ''' ConstructGeobayesianAlphaBetaAttributeValues writes (row TableIndexer i is attribute i), so
   ''' the node indexes keep pointing at the same attributes. abOk is True once all rows are read.
   ''' </summary>
   Private Sub ReadGeobayesianAlphaBetaAttributeValues(ByRef aWorkingBase As DAO.Database, _
                                            ByRef asName As String, _
                                            ByRef aclsAlphaBetaData As clsAlphaBetaData, _
                                            ByRef abOk As Boolean)

      Dim llCount As Integer
      Dim ldAlpha0 As Double
      Dim ldBeta0 As Double
      Dim llColor0 As Integer

      abOk = False

      Dim loRecordSet As DAO.Recordset = aWorkingBase.OpenRecordset(asName & " AlphaBetaIndexValues")
      loRecordSet.Index = "TableIndexer"

      ' Slot 0 is not stored; it keeps the marker it has.
      ldAlpha0 = aclsAlphaBetaData(0)
      ldBeta0 = aclsAlphaBetaData.Beta(0)
      llColor0 = aclsAlphaBetaData.Color(0)
      aclsAlphaBetaData.Reset()
      aclsAlphaBetaData(0) = ldAlpha0
      aclsAlphaBetaData.Beta(0) = ldBeta0
      aclsAlphaBetaData.Color(0) = llColor0

      Do While Not loRecordSet.EOF
         llCount = CInt(loRecordSet.Fields("TableIndexer").Value)
         aclsAlphaBetaData(llCount) = CDbl(loRecordSet.Fields("Alpha").Value)
         aclsAlphaBetaData.Beta(llCount) = CDbl(loRecordSet.Fields("Beta").Value)
         aclsAlphaBetaData.Color(llCount) = CInt(loRecordSet.Fields("Color").Value)
         loRecordSet.MoveNext()
      Loop

      loRecordSet.Close()
      loRecordSet = Nothing

      abOk = True
   End Sub

End Class
