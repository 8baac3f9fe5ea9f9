' Maps between the typed FoodRulesDataset and the FoodRulesDatasetEntity object graph in both
' directions. LoadDatasetIntoCollection builds a fresh entity from the FoodRule,
' ParticipantProfile and ProductCategory tables, and attaches each rule's product and
' participant-profile child rows to that rule's own lists. LoadCollectionIntoDataset goes the
' other way for food rules (with their children) and for participant profiles. Objects flagged new
' are added, or overwrite a row that already has their ID; objects flagged changed overwrite their
' existing row; each deleted list then removes matching rows. Every private helper works on the
' _entity field, which each public method sets before calling them.
Imports TALMEBEX.Services.SystemAdministration.Datasets
Imports TALMEBEX.Services.SystemAdministration.Datasets.FoodRulesDataset
Imports TALMEBEX.Services.Base.BusinessObjects

Public Class FoodRuleConvertor

    ''' <summary>
    ''' Holds the entity being filled or written by the current conversion. Both public methods
    ''' overwrite it, and the private loaders read its lists, so the helpers only make sense after
    ''' one of those methods has set it.
    ''' </summary>
    Private _entity As FoodRulesDatasetEntity

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Exposes the same field that the public conversion methods replace, so after either call it
    ''' returns the entity most recently converted.
    ''' </summary>
    Public Overridable Property Entity() As FoodRulesDatasetEntity
        Get
            Return _entity
        End Get
        Set(ByVal value As FoodRulesDatasetEntity)
            _entity = value
        End Set
    End Property

#Region "Load BO from DB"

    ''' <summary>
    ''' Builds a new entity and fills it table by table. The result is also kept in _entity, so any
    ''' entity assigned earlier through the property is dropped. An empty table adds nothing to the
    ''' matching list.
    ''' </summary>
    Public Overridable Function LoadDatasetIntoCollection(ByVal thisDataset As FoodRulesDataset) As FoodRulesDatasetEntity

        Dim thisFoodRuleDataTable As FoodRuleDataTable
        Dim thisParticipantProfileDataTable As ParticipantProfileDataTable
        Dim thisProductCategoryDataTable As ProductCategoryDataTable

        ' Replaced before any loader runs, because LoadFoodRule, LoadParticipantProfile and
        ' LoadProductCategory append to _entity's lists rather than create them.
        _entity = New FoodRulesDatasetEntity

        thisFoodRuleDataTable = thisDataset.FoodRule
        LoadFoodRule(thisFoodRuleDataTable)

        thisParticipantProfileDataTable = thisDataset.ParticipantProfile
        LoadParticipantProfile(thisParticipantProfileDataTable)

        thisProductCategoryDataTable = thisDataset.ProductCategory
        LoadProductCategory(thisProductCategoryDataTable)

        Return _entity

    End Function

#End Region

#Region "Save BO to DB"

    ''' <summary>
    ''' Writes the caller's entity into an existing dataset by changing its tables in place: rows
    ''' are added, updated or have Delete called on them. ProductCategory is only read by
    ''' LoadDatasetIntoCollection and is not written here.
    ''' </summary>
    Public Overridable Sub LoadCollectionIntoDataset(ByVal thisDataset As FoodRulesDataset, ByVal entity As FoodRulesDatasetEntity)

        Dim thisFoodRuleDataTable As FoodRuleDataTable
        Dim thisParticipantProfileDataTable As ParticipantProfileDataTable

        ' Stored in the field because LoadFoodRuleList and LoadParticipantProfileList take only a
        ' table and read their lists from _entity.
        _entity = entity

        thisFoodRuleDataTable = thisDataset.FoodRule
        LoadFoodRuleList(thisFoodRuleDataTable)

        thisParticipantProfileDataTable = thisDataset.ParticipantProfile
        LoadParticipantProfileList(thisParticipantProfileDataTable)


    End Sub


#End Region

#Region "Load FoodRule"

    ''' <summary>
    ''' Turns each row of the FoodRule table into a FoodRule object. It copies every column, then
    ''' fills the object's product and participant-profile lists from the rows related to that rule
    ''' through the dataset's relations.
    ''' </summary>
    Private Sub LoadFoodRule(ByVal tableFoodRule As FoodRuleDataTable)
        Dim rows As DataRowCollection = tableFoodRule.Rows
        Dim m As FoodRule
        Dim row As FoodRuleRow

        For Each row In rows
            m = New FoodRule
            m.ID = row.ID
            m.Name = row.Name
            m.MaxConstraintNr = row.MaxConstraintNr
            m.Partial2ConstraintNr = row.Partial2ConstraintNr
            m.Partial1ConstraintNr = row.Partial1ConstraintNr
            m.Status = row.Status
            m.InsertStfpID = row.InsertStfpID
            m.InsertDt = row.InsertDt
            m.ModifyStfpID = row.ModifyStfpID
            m.ModifyDt = row.ModifyDt
            ' Child rows come through the parent row's relation, so only products and profiles
            ' linked to this rule are attached. A rule with no children gets no entries.
            LoadFoodRuleProd(row.GetFoodRuleProdRows, m.FoodRuleProdList)
            LoadFoodRulePartProfile(row.GetFoodRulePartProfileRows, m.FoodRulePartProfileList)
            _entity.FoodRuleList.Add(m)
        Next

    End Sub

    ''' <summary>
    ''' Copies the FoodRule fields onto the row but sets the audit dates itself. InsertDt becomes
    ''' the current UTC time only for new objects and otherwise keeps the loaded value, while
    ''' ModifyDt is refreshed for new or changed objects. For example, an existing rule flagged
    ''' changed keeps its original InsertDt and gets a new ModifyDt.
    ''' </summary>
    Private Sub UpdatetableFoodRuleRow(ByVal row As FoodRuleRow, ByVal obj As FoodRule)
        row.ID = obj.ID
        row.Name = obj.Name
        row.MaxConstraintNr = obj.MaxConstraintNr
        row.Partial2ConstraintNr = obj.Partial2ConstraintNr
        row.Partial1ConstraintNr = obj.Partial1ConstraintNr
        row.Status = obj.Status
        row.InsertStfpID = obj.InsertStfpID
        If obj.isNew Then
          row.InsertDt = DateTime.UtcNow
        Else
          row.InsertDt = obj.InsertDt
        End If
        row.ModifyStfpID = obj.ModifyStfpID
        If (obj.isChanged Or obj.isNew) Then
          row.ModifyDt = DateTime.UtcNow
        Else
          row.ModifyDt = obj.ModifyDt
        End If
    End Sub

    ''' <summary>
    ''' Removes rows for the rules in a deleted list. Each rule is looked up by ID and skipped if no
    ''' row has that ID. The rule's participant-profile and product child rows are deleted before
    ''' the rule row itself.
    ''' </summary>
    Private Sub DeletetableFoodRuleRow(ByVal FoodRuleList As ServiceList(Of FoodRule), ByVal tableFoodRule As FoodRuleDataTable)
        Dim m As FoodRule
        Dim rowDeleted As FoodRuleRow

        For Each m In FoodRuleList
            rowDeleted = tableFoodRule.FindByID(m.ID)
            If Not rowDeleted Is Nothing Then
                DeletetableFoodRulePartProfileRow(rowDeleted.GetFoodRulePartProfileRows)
                DeletetableFoodRuleProdRow(rowDeleted.GetFoodRuleProdRows)
                ' DataRow.Delete removes a row added since the last AcceptChanges outright; any
                ' other row is marked Deleted.
                rowDeleted.Delete()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Overload that deletes the given FoodRule rows directly, using the same children-first order
    ''' as the list-based version.
    ''' </summary>
    Private Sub DeletetableFoodRuleRow(ByVal rows As FoodRuleRow())
        Dim row As FoodRuleRow

        For Each row In rows
            DeletetableFoodRulePartProfileRow(row.GetFoodRulePartProfileRows)
            DeletetableFoodRuleProdRow(row.GetFoodRuleProdRows)
            row.Delete()
        Next
    End Sub

    ''' <summary>
    ''' For each rule in the entity, writes the rule row, then its child lists, and finally applies
    ''' the entity's deleted-rule list. Select Case True takes the first true flag, so an object
    ''' that is both new and changed follows the new path. An object that is neither writes nothing
    ''' to its own row but still has its children processed.
    ''' </summary>
    Private Sub LoadFoodRuleList(ByVal tableFoodRule As FoodRuleDataTable)
        Dim m As FoodRule
        Dim row As FoodRuleRow
        Dim rowChanged As FoodRuleRow
        Dim rowNew As FoodRuleRow
        Dim tableFoodRulePartProfile As FoodRulePartProfileDataTable
        Dim tableFoodRuleProd As FoodRuleProdDataTable

        For Each m In _entity.FoodRuleList
            Select Case True
              Case m.isNew
                ' A new object whose ID is already in the table is written over that row instead
                ' of being added again. FindByID searches by the table key, so a second row with
                ' the same ID would collide.
                rowNew = tableFoodRule.FindByID(m.ID)
                If rowNew Is Nothing Then
                  rowNew = tableFoodRule.NewRow
                  UpdatetableFoodRuleRow(rowNew, m)
                  tableFoodRule.AddFoodRuleRow(rowNew)

                Else
                  UpdatetableFoodRuleRow(rowNew, m)
                End If
              ' A changed object with no matching row is skipped rather than inserted, so it also
              ' gets no child processing below.
              Case m.isChanged
                rowChanged = tableFoodRule.FindByID(m.ID)
                If Not rowChanged Is Nothing Then
                  UpdatetableFoodRuleRow(rowChanged, m)
                End If
            End Select

            ' Children are handled only when a row with this rule's ID exists in the table.
            row = tableFoodRule.FindByID(m.ID)
            If Not row Is Nothing Then
                ' The child tables are reached through the rule table's own DataSet, so the table
                ' must belong to a FoodRulesDataset for this cast to succeed.
                tableFoodRuleProd = CType(tableFoodRule.DataSet, FoodRulesDataset).FoodRuleProd
                LoadFoodRuleProdList(m.FoodRuleProdList, m.FoodRuleProdDeletedList, tableFoodRuleProd)
                tableFoodRulePartProfile = CType(tableFoodRule.DataSet, FoodRulesDataset).FoodRulePartProfile
                LoadFoodRulePartProfileList(m.FoodRulePartProfileList, m.FoodRulePartProfileDeletedList, tableFoodRulePartProfile)
            End If
        Next
        ' Deletions run after all the upserts, so a rule that appears in both the main list and
        ' the deleted list ends up deleted.
        DeletetableFoodRuleRow(_entity.FoodRuleDeletedList, tableFoodRule)

    End Sub
#End Region

#Region "Load FoodRuleProd"

    ''' <summary>
    ''' Builds FoodRuleProd objects from the related rows and appends them to the list passed in,
    ''' which belongs to the parent FoodRule.
    ''' </summary>
    Private Sub LoadFoodRuleProd(ByVal rows As FoodRuleProdRow(), ByVal FoodRuleProdList As ServiceList(Of FoodRuleProd))
        Dim m As FoodRuleProd
        Dim row As FoodRuleProdRow

        For Each row In rows
            m = New FoodRuleProd
            m.ID = row.ID
            m.FDR_ID = row.FDR_ID
            m.Prod_ID = row.Prod_ID
            m.NutritionalEqNr = row.NutritionalEqNr
            m.InsertStfpID = row.InsertStfpID
            m.InsertDt = row.InsertDt
            FoodRuleProdList.Add(m)
        Next

    End Sub

    ''' <summary>
    ''' Copies the product link fields. Unlike FoodRule there is no modify stamp, so only InsertDt
    ''' is handled: the current UTC time for new objects, otherwise the loaded value.
    ''' </summary>
    Private Sub UpdatetableFoodRuleProdRow(ByVal row As FoodRuleProdRow, ByVal obj As FoodRuleProd)
        row.ID = obj.ID
        row.FDR_ID = obj.FDR_ID
        row.Prod_ID = obj.Prod_ID
        row.NutritionalEqNr = obj.NutritionalEqNr
        row.InsertStfpID = obj.InsertStfpID
        If obj.isNew Then
          row.InsertDt = DateTime.UtcNow
        Else
          row.InsertDt = obj.InsertDt
        End If
    End Sub

    ''' <summary>
    ''' Deletes the product rows named by ID in a deleted list, ignoring IDs that have no row.
    ''' </summary>
    Private Sub DeletetableFoodRuleProdRow(ByVal FoodRuleProdList As ServiceList(Of FoodRuleProd), ByVal tableFoodRuleProd As FoodRuleProdDataTable)
        Dim m As FoodRuleProd
        Dim rowDeleted As FoodRuleProdRow

        For Each m In FoodRuleProdList
            rowDeleted = tableFoodRuleProd.FindByID(m.ID)
            If Not rowDeleted Is Nothing Then
                rowDeleted.Delete()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Deletes every row given; used when the parent rule is removed.
    ''' </summary>
    Private Sub DeletetableFoodRuleProdRow(ByVal rows As FoodRuleProdRow())
        Dim row As FoodRuleProdRow

        For Each row In rows
            row.Delete()
        Next
    End Sub

    ''' <summary>
    ''' Follows the same new, changed and deleted pattern as LoadFoodRuleList, applied to one rule's
    ''' product list and deleted list against the shared FoodRuleProd table. The link to the parent
    ''' comes only from each object's own FDR_ID, which is copied unchanged.
    ''' </summary>
    Private Sub LoadFoodRuleProdList(ByVal FoodRuleProdList As ServiceList(Of FoodRuleProd), ByVal FoodRuleProdDeletedList As ServiceList(Of FoodRuleProd), ByVal tableFoodRuleProd As FoodRuleProdDataTable)
        Dim m As FoodRuleProd
        Dim rowChanged As FoodRuleProdRow
        Dim rowNew As FoodRuleProdRow

        For Each m In FoodRuleProdList
            Select Case True

                Case m.isNew
                    rowNew = tableFoodRuleProd.FindByID(m.ID)
                    If rowNew Is Nothing Then
                        rowNew = tableFoodRuleProd.NewRow
                        UpdatetableFoodRuleProdRow(rowNew, m)
                        tableFoodRuleProd.AddFoodRuleProdRow(rowNew)
                    Else
                        UpdatetableFoodRuleProdRow(rowNew, m)
                    End If

                Case m.isChanged
                    rowChanged = tableFoodRuleProd.FindByID(m.ID)
                    If Not rowChanged Is Nothing Then
                        UpdatetableFoodRuleProdRow(rowChanged, m)
                    End If

            End Select
        Next
        ' Runs once per rule, so each call removes only the product rows listed in this rule's
        ' deleted list.
        DeletetableFoodRuleProdRow(FoodRuleProdDeletedList, tableFoodRuleProd)
    End Sub
#End Region

#Region "Load FoodRulePartProfile"

    ''' <summary>
    ''' Works like LoadFoodRuleProd but for participant-profile links, and also copies Status.
    ''' </summary>
    Private Sub LoadFoodRulePartProfile(ByVal rows As FoodRulePartProfileRow(), ByVal FoodRulePartProfileList As ServiceList(Of FoodRulePartProfile))
        Dim m As FoodRulePartProfile
        Dim row As FoodRulePartProfileRow

        For Each row In rows
            m = New FoodRulePartProfile
            m.ID = row.ID
            m.FDR_ID = row.FDR_ID
            m.PPro_ID = row.PPro_ID
            m.Status = row.Status
            m.InsertStfpID = row.InsertStfpID
            m.InsertDt = row.InsertDt
            FoodRulePartProfileList.Add(m)
        Next

    End Sub

    ''' <summary>
    ''' Sets only the insert stamp, with the same rule as for products: the current UTC time for new
    ''' objects, otherwise the loaded InsertDt.
    ''' </summary>
    Private Sub UpdatetableFoodRulePartProfileRow(ByVal row As FoodRulePartProfileRow, ByVal obj As FoodRulePartProfile)
        row.ID = obj.ID
        row.FDR_ID = obj.FDR_ID
        row.PPro_ID = obj.PPro_ID
        row.Status = obj.Status
        row.InsertStfpID = obj.InsertStfpID
        If obj.isNew Then
          row.InsertDt = DateTime.UtcNow
        Else
          row.InsertDt = obj.InsertDt
        End If
    End Sub

    ''' <summary>
    ''' Deletes the participant-profile link rows for the IDs in a deleted list, skipping IDs that
    ''' have no row.
    ''' </summary>
    Private Sub DeletetableFoodRulePartProfileRow(ByVal FoodRulePartProfileList As ServiceList(Of FoodRulePartProfile), ByVal tableFoodRulePartProfile As FoodRulePartProfileDataTable)
        Dim m As FoodRulePartProfile
        Dim rowDeleted As FoodRulePartProfileRow

        For Each m In FoodRulePartProfileList
            rowDeleted = tableFoodRulePartProfile.FindByID(m.ID)
            If Not rowDeleted Is Nothing Then
                rowDeleted.Delete()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Deletes all the given link rows; called with a parent rule's related rows.
    ''' </summary>
    Private Sub DeletetableFoodRulePartProfileRow(ByVal rows As FoodRulePartProfileRow())
        Dim row As FoodRulePartProfileRow

        For Each row In rows
            row.Delete()
        Next
    End Sub

    ''' <summary>
    ''' Mirrors LoadFoodRuleProdList for the FoodRulePartProfile table, again taking the parent link
    ''' from each object's FDR_ID.
    ''' </summary>
    Private Sub LoadFoodRulePartProfileList(ByVal FoodRulePartProfileList As ServiceList(Of FoodRulePartProfile), ByVal FoodRulePartProfileDeletedList As ServiceList(Of FoodRulePartProfile), ByVal tableFoodRulePartProfile As FoodRulePartProfileDataTable)
        Dim m As FoodRulePartProfile
        Dim rowChanged As FoodRulePartProfileRow
        Dim rowNew As FoodRulePartProfileRow

        For Each m In FoodRulePartProfileList
            Select Case True

                Case m.isNew
                    rowNew = tableFoodRulePartProfile.FindByID(m.ID)
                    If rowNew Is Nothing Then
                        rowNew = tableFoodRulePartProfile.NewRow
                        UpdatetableFoodRulePartProfileRow(rowNew, m)
                        tableFoodRulePartProfile.AddFoodRulePartProfileRow(rowNew)
                    Else
                        UpdatetableFoodRulePartProfileRow(rowNew, m)
                    End If

                Case m.isChanged
                    rowChanged = tableFoodRulePartProfile.FindByID(m.ID)
                    If Not rowChanged Is Nothing Then
                        UpdatetableFoodRulePartProfileRow(rowChanged, m)
                    End If

            End Select
        Next
        DeletetableFoodRulePartProfileRow(FoodRulePartProfileDeletedList, tableFoodRulePartProfile)
    End Sub
#End Region

#Region "Load ParticipantProfile"

    ''' <summary>
    ''' Reads each ParticipantProfile row into the entity and turns nullable columns into marker
    ''' values. Null age bounds become Nothing, and a null MRx_ID becomes Guid.Empty, which
    ''' UpdatetableParticipantProfileRow maps back to null.
    ''' </summary>
    Private Sub LoadParticipantProfile(ByVal tableParticipantProfile As ParticipantProfileDataTable)
        Dim rows As DataRowCollection = tableParticipantProfile.Rows
        Dim m As ParticipantProfile
        Dim row As ParticipantProfileRow

        For Each row In rows
            m = New ParticipantProfile
            m.ID = row.ID
            m.ParticipantTypeCd = row.ParticipantTypeCd
            m.BFExclusiveIn = row.BFExclusiveIn
            m.SpecialDietIn = row.SpecialDietIn
            m.HomelessIn = row.HomelessIn
            m.MultiplesIn = row.MultiplesIn
            ' Typed-row getters throw on DBNull, so the Is...Null check has to come before the
            ' column is read.
            If row.IsMinAgeMoNrNull Then
              m.MinAgeMoNr = Nothing
            Else
              m.MinAgeMoNr = row.MinAgeMoNr
            End If
            If row.IsMaxAgeMoNrNull Then
              m.MaxAgeMoNr = Nothing
            Else
              m.MaxAgeMoNr = row.MaxAgeMoNr
            End If
            m.FoodPackageSwitchIn = row.FoodPackageSwitchIn
            If row.IsMRx_IDNull Then
              m.MRx_ID = Guid.Empty
            Else
              m.MRx_ID = row.MRx_ID
            End If
            m.Status = row.Status
            m.ModifyStfpID = row.ModifyStfpID
            m.ModifyDt = row.ModifyDt
            m.InsertStfpID = row.InsertStfpID
            m.InsertDt = row.InsertDt
            _entity.ParticipantProfileList.Add(m)
        Next

    End Sub

    ''' <summary>
    ''' Writes a profile back and restores nulls: an age bound that is Nothing, or an MRx_ID that is
    ''' Nothing or Guid.Empty, becomes DBNull. For example, a profile loaded with a null MRx_ID
    ''' carries Guid.Empty and is written back as null rather than as Guid.Empty.
    ''' </summary>
    Private Sub UpdatetableParticipantProfileRow(ByVal row As ParticipantProfileRow, ByVal obj As ParticipantProfile)
        row.ID = obj.ID
        row.ParticipantTypeCd = obj.ParticipantTypeCd
        row.BFExclusiveIn = obj.BFExclusiveIn
        row.SpecialDietIn = obj.SpecialDietIn
        row.HomelessIn = obj.HomelessIn
        row.MultiplesIn = obj.MultiplesIn
        If obj.MinAgeMoNr IsNot Nothing Then
          row.MinAgeMoNr = obj.MinAgeMoNr
        Else
          row.SetMinAgeMoNrNull()
        End If
        If obj.MaxAgeMoNr IsNot Nothing Then
          row.MaxAgeMoNr = obj.MaxAgeMoNr
        Else
          row.SetMaxAgeMoNrNull()
        End If
        row.FoodPackageSwitchIn = obj.FoodPackageSwitchIn
        If obj.MRx_ID IsNot Nothing Then
          If Not obj.MRx_ID.Equals(Guid.Empty) Then
            row.MRx_ID = obj.MRx_ID
          Else
            row.SetMRx_IDNull()
          End If
        Else
          row.SetMRx_IDNull()
        End If
        row.Status = obj.Status
        row.ModifyStfpID = obj.ModifyStfpID
        ' The audit stamps follow the same rule as FoodRule: ModifyDt is refreshed for new or
        ' changed objects, and InsertDt is set only for new ones.
        If (obj.isChanged Or obj.isNew) Then
          row.ModifyDt = DateTime.UtcNow
        Else
          row.ModifyDt = obj.ModifyDt
        End If
        row.InsertStfpID = obj.InsertStfpID
        If obj.isNew Then
          row.InsertDt = DateTime.UtcNow
        Else
          row.InsertDt = obj.InsertDt
        End If
    End Sub

    ''' <summary>
    ''' Deletes the profile rows for the IDs in a deleted list, skipping IDs that have no row.
    ''' </summary>
    Private Sub DeletetableParticipantProfileRow(ByVal ParticipantProfileList As ServiceList(Of ParticipantProfile), ByVal tableParticipantProfile As ParticipantProfileDataTable)
        Dim m As ParticipantProfile
        Dim rowDeleted As ParticipantProfileRow

        For Each m In ParticipantProfileList
            rowDeleted = tableParticipantProfile.FindByID(m.ID)
            If Not rowDeleted Is Nothing Then
                rowDeleted.Delete()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Overload that deletes each given profile row; profiles have no child tables here, so nothing
    ''' else is removed.
    ''' </summary>
    Private Sub DeletetableParticipantProfileRow(ByVal rows As ParticipantProfileRow())
        Dim row As ParticipantProfileRow

        For Each row In rows
            row.Delete()
        Next
    End Sub

    ''' <summary>
    ''' Upserts profiles the same way LoadFoodRuleList upserts rules, but with no child tables, then
    ''' removes the rows for the entity's deleted profiles.
    ''' </summary>
    Private Sub LoadParticipantProfileList(ByVal tableParticipantProfile As ParticipantProfileDataTable)
        Dim m As ParticipantProfile
        Dim rowChanged As ParticipantProfileRow
        Dim rowNew As ParticipantProfileRow

        For Each m In _entity.ParticipantProfileList
            Select Case True
              Case m.isNew
                rowNew = tableParticipantProfile.FindByID(m.ID)
                If rowNew Is Nothing Then
                  rowNew = tableParticipantProfile.NewRow
                  UpdatetableParticipantProfileRow(rowNew, m)
                  tableParticipantProfile.AddParticipantProfileRow(rowNew)

                Else
                  UpdatetableParticipantProfileRow(rowNew, m)
                End If
              Case m.isChanged
                rowChanged = tableParticipantProfile.FindByID(m.ID)
                If Not rowChanged Is Nothing Then
                  UpdatetableParticipantProfileRow(rowChanged, m)
                End If
            End Select
        Next
        DeletetableParticipantProfileRow(_entity.ParticipantProfileDeletedList, tableParticipantProfile)

    End Sub
#End Region

#Region "Load ProductCategory"

    ''' <summary>
    ''' Copies ProductCategory rows into the entity for reading only; nothing in this class writes
    ''' categories back.
    ''' </summary>
    Private Sub LoadProductCategory(ByVal tableProductCategory As ProductCategoryDataTable)
        Dim rows As DataRowCollection = tableProductCategory.Rows
        Dim m As ProductCategory
        Dim row As ProductCategoryRow

        For Each row In rows
            m = New ProductCategory
            m.ID = row.ID
            m.FC_ID = row.FC_ID
            m.Name = row.Name
            m.SubCategoryNr = row.SubCategoryNr
            m.CategoryNr = row.CategoryNr
            _entity.ProductCategoryList.Add(m)
        Next

    End Sub
#End Region


End Class
