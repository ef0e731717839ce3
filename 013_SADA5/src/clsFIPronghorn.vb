' Groups eight private references: two noise models, one avidity model, three decay models, a
' materials collection and a facility partitions collection. No code here reads or assigns them.
Option Strict Off
Option Explicit On
Public Class clsFIPronghorn
    
    Private SmearPoissonNoiseModel As clsFIPronghornNoiseModel
    Private BackgroundNoiseModel As clsFIPronghornNoiseModel
    Private AvidityModel As clsFIPronghornAvidityModel
    Private PancakeDecayModel As clsFIPronghornDecayModel
    Private BoundaryInsideDecayModel As clsFIPronghornDecayModel
    Private BoundaryOutsideDecayModel As clsFIPronghornDecayModel
    Private CollectionOfElementsMaterialsAndBuildingMaterials As colSoilAndSurfaceMaterials
    Private CollectionOfFacilityPartitions As colFSEGPartitions
End Class
