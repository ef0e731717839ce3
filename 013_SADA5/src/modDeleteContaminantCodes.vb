Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports VB = Microsoft.VisualBasic
''' <summary>
''' Removes a contaminant's models, their layers and its sampled values. Each routine uses the
''' chemical ID as the key.
''' </summary>
Module modDeleteContaminantCodes
    
    'This modules has code that is used to delete a contaminant and all of its components.  It is called when users delete codes
    
    'This Sub deletes a gridded external model for a given chemicalID
    Public Sub DeleteAGriddedExternalModel(ByRef acolStoredModels As SADA5.colSimpleSpatialModelResults, ByRef alChemicalID As Integer, ByRef aclsDataQueryTools As SADA5.clsDataQueryTools, ByRef acolLayerDesigns As SADA5.colLayerDesigns)
        
        'delete the model form the collection
        acolLayerDesigns.Remove(acolStoredModels.Item(alChemicalID).BasicParameters.LayerName)
        'delete the external model from disk and delete the interemediate data from the database
        acolStoredModels.Item(alChemicalID).DeleteMySelfFromTheDatabase(aclsDataQueryTools.SADAFile)
        ' This is removed from the collection last, because the two lines above look up this entry
        ' to read its layer name and delete its stored data.
        acolStoredModels.Remove(alChemicalID)
    End Sub
    
    'This Sub deletes a gridded external model for a given chemicalID
    Public Sub DeleteAGriddedExternalModel(ByRef acolElevationModels As SADA5.colElevationModels, ByRef alChemicalID As Integer, ByRef aclsDataQueryTools As SADA5.clsDataQueryTools, ByRef acolLayerDesigns As SADA5.colLayerDesigns)
        
        'delete the model form the collection
        acolLayerDesigns.Remove(acolElevationModels.Item(alChemicalID).BasicParameters.LayerName)
        'delete the external model from disk and delete the interemediate data from the database
        acolElevationModels.Item(alChemicalID).DeleteMySelfFromTheDatabase(aclsDataQueryTools.SADAFile)
        ' The order matches the stored-model version: the entry is looked up twice before it is
        ' removed.
        acolElevationModels.Remove(alChemicalID)
    End Sub
    
    'This Sub deletes a user external model for a given chemicalID
    Public Sub DeleteAUserDefinedResult(ByRef acolUserDefinedModels As SADA5.colUserDefinedModels, ByRef alChemicalID As Integer, ByRef aclsDataQueryTools As SADA5.clsDataQueryTools, ByRef acolLayerDesigns As SADA5.colLayerDesigns)
        ' The model is reached through the collection, so its entry is removed only after
        ' DeleteMySelf has run.
        acolUserDefinedModels.Item(alChemicalID).UserDefinedModel.DeleteMySelf(aclsDataQueryTools.SADAFile, acolLayerDesigns)
        
        'remove it from the collection since it has been deleted
        acolUserDefinedModels.Remove(alChemicalID)
        
    End Sub
    
    Public Sub DeleteAllSampledValuesForAGivenContamainant(ByRef adbSADAFile As DAO.Database, ByRef alChemicalID As Integer)
        
        Dim strQuery As String
        
        ' ChemicalID 12 gives "Delete from [Selected Data] where [ChemicalID] = 12". The ID is a
        ' number, so it needs no quoting. If no rows match, nothing is deleted.
        strQuery = "Delete from [" & "Selected Data" & "] where [" & "ChemicalID" & "] = " & CStr(alChemicalID)
        adbSADAFile.Execute(strQuery)
        
    End Sub
End Module
