Option Strict Off
Option Explicit On
''' <summary>
''' One DBEngine instance shared by the whole program.
''' </summary>
Module modUpgradeSupport

    'Define default instances of classes

    Friend DAODBEngine_definst As New DAO.DBEngine

End Module
