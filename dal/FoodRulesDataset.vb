''' <summary>
''' The typed DataSet of FoodRuleConvertor: food rules with their product and profile links,
''' participant profiles and product categories. No relation ties ParticipantProfile to
''' FoodRulePartProfile: the convertor writes the links before the profiles they name.
''' </summary>
Public Class FoodRulesDataset
    Inherits DataSet

    ''' <summary>
    ''' Names the set for XML output, then adds the five tables before any relation, because the
    ''' relation lines below reach the tables through properties that look them up by name.
    ''' </summary>
    Public Sub New()
        Me.DataSetName = "FoodRulesDataset"
        Me.Tables.Add(New FoodRuleDataTable())
        Me.Tables.Add(New FoodRuleProdDataTable())
        Me.Tables.Add(New FoodRulePartProfileDataTable())
        Me.Tables.Add(New ParticipantProfileDataTable())
        Me.Tables.Add(New ProductCategoryDataTable())
        ' Relations.Add with a name and two columns also creates constraints: a unique constraint
        ' on FoodRule.ID and a foreign key on FoodRuleProd.FDR_ID whose update and delete rules
        ' cascade. While EnforceConstraints is True, a FoodRuleProd row can be added only after
        ' the FoodRule row it points to; for example, with one FoodRule of ID G, a child with
        ' FDR_ID G is accepted and one with FDR_ID H raises InvalidConstraintException. Deleting
        ' the G rule also deletes its FoodRuleProd rows, and changing its ID rewrites their
        ' FDR_ID.
        Me.Relations.Add("FoodRule_FoodRuleProd", Me.FoodRule.Columns("ID"), Me.FoodRuleProd.Columns("FDR_ID"))
        ' Same constraints for FoodRulePartProfile.FDR_ID. These relation names are the strings
        ' GetFoodRuleProdRows and GetFoodRulePartProfileRows pass to GetChildRows, so renaming one
        ' here needs the same change there. No relation built here ties Prod_ID, PPro_ID, MRx_ID
        ' or FC_ID to any table.
        Me.Relations.Add("FoodRule_FoodRulePartProfile", Me.FoodRule.Columns("ID"), Me.FoodRulePartProfile.Columns("FDR_ID"))
    End Sub

    Public ReadOnly Property FoodRule() As FoodRuleDataTable
        Get
            ' Each table property finds its table by the name string passed to that table's base
            ' constructor; a mismatch makes the property return Nothing, and the constructor's
            ' relation lines would then throw NullReferenceException.
            Return CType(Me.Tables("FoodRule"), FoodRuleDataTable)
        End Get
    End Property

    Public ReadOnly Property FoodRuleProd() As FoodRuleProdDataTable
        Get
            Return CType(Me.Tables("FoodRuleProd"), FoodRuleProdDataTable)
        End Get
    End Property

    Public ReadOnly Property FoodRulePartProfile() As FoodRulePartProfileDataTable
        Get
            Return CType(Me.Tables("FoodRulePartProfile"), FoodRulePartProfileDataTable)
        End Get
    End Property

    Public ReadOnly Property ParticipantProfile() As ParticipantProfileDataTable
        Get
            Return CType(Me.Tables("ParticipantProfile"), ParticipantProfileDataTable)
        End Get
    End Property

    Public ReadOnly Property ProductCategory() As ProductCategoryDataTable
        Get
            Return CType(Me.Tables("ProductCategory"), ProductCategoryDataTable)
        End Get
    End Property

    Public Class FoodRuleDataTable
        Inherits TypedTable(Of FoodRuleRow)

        Public Sub New()
            ' Name and type pairs in column order, with row properties using the same strings. ID
            ' is the parent column of both relations, so its values must be unique across FoodRule
            ' rows once the relations exist.
            MyBase.New("FoodRule", _
                "ID", GetType(Guid), _
                "Name", GetType(String), _
                "MaxConstraintNr", GetType(Decimal), _
                "Partial2ConstraintNr", GetType(Decimal), _
                "Partial1ConstraintNr", GetType(Decimal), _
                "Status", GetType(String), _
                "InsertStfpID", GetType(Guid), _
                "InsertDt", GetType(Date), _
                "ModifyStfpID", GetType(Guid), _
                "ModifyDt", GetType(Date))
            ' ErrorMessage, FoodRule, FoodRuleProd, FoodRulePartProfile and ParticipantProfile
            ' call KeyOnID after their columns exist; SearchErrorLogs and ProductCategory do not.
            Me.KeyOnID()
        End Sub

        ''' <summary>
        ''' Add a FoodRule row before any FoodRuleProd or FoodRulePartProfile row that carries its
        ''' ID, because the foreign keys check the parent on each child add; Rows.Add also throws if
        ''' the row already belongs to a table.
        ''' </summary>
        Public Sub AddFoodRuleRow(ByVal row As FoodRuleRow)
            Me.Rows.Add(row)
        End Sub

    End Class

    Public Class FoodRuleRow
        Inherits DataRow

        ''' <summary>
        ''' Friend, so rows are created only through their table, which supplies the DataRowBuilder.
        ''' </summary>
        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property ID() As Guid
            Get
                Return Me("ID")
            End Get
            Set(ByVal value As Guid)
                Me("ID") = value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return Me("Name")
            End Get
            Set(ByVal value As String)
                Me("Name") = value
            End Set
        End Property

        ''' <summary>
        ''' MaxConstraintNr, Partial2ConstraintNr and Partial1ConstraintNr are stored as Decimal;
        ''' none has a null test, so each must hold a value before it is read or the conversion
        ''' throws.
        ''' </summary>
        Public Property MaxConstraintNr() As Decimal
            Get
                Return Me("MaxConstraintNr")
            End Get
            Set(ByVal value As Decimal)
                Me("MaxConstraintNr") = value
            End Set
        End Property

        Public Property Partial2ConstraintNr() As Decimal
            Get
                Return Me("Partial2ConstraintNr")
            End Get
            Set(ByVal value As Decimal)
                Me("Partial2ConstraintNr") = value
            End Set
        End Property

        Public Property Partial1ConstraintNr() As Decimal
            Get
                Return Me("Partial1ConstraintNr")
            End Get
            Set(ByVal value As Decimal)
                Me("Partial1ConstraintNr") = value
            End Set
        End Property

        Public Property Status() As String
            Get
                Return Me("Status")
            End Get
            Set(ByVal value As String)
                Me("Status") = value
            End Set
        End Property

        Public Property InsertStfpID() As Guid
            Get
                Return Me("InsertStfpID")
            End Get
            Set(ByVal value As Guid)
                Me("InsertStfpID") = value
            End Set
        End Property

        Public Property InsertDt() As Date
            Get
                Return Me("InsertDt")
            End Get
            Set(ByVal value As Date)
                Me("InsertDt") = value
            End Set
        End Property

        ''' <summary>
        ''' ModifyStfpID and ModifyDt have no null tests either, so reading them while they hold
        ''' DBNull throws InvalidCastException.
        ''' </summary>
        Public Property ModifyStfpID() As Guid
            Get
                Return Me("ModifyStfpID")
            End Get
            Set(ByVal value As Guid)
                Me("ModifyStfpID") = value
            End Set
        End Property

        Public Property ModifyDt() As Date
            Get
                Return Me("ModifyDt")
            End Get
            Set(ByVal value As Date)
                Me("ModifyDt") = value
            End Set
        End Property

        ''' <summary>
        ''' GetChildRows follows the FoodRule_FoodRuleProd relation by name and returns the
        ''' FoodRuleProd rows whose FDR_ID equals this row's ID, as an empty array when there are
        ''' none; for example, a rule with ID G and three FoodRuleProd rows carrying FDR_ID G yields
        ''' those three. The row must be in the FoodRule table of this set for the relation to be
        ''' found.
        ''' </summary>
        Public Function GetFoodRuleProdRows() As FoodRuleProdRow()
            Return CType(Me.GetChildRows("FoodRule_FoodRuleProd"), FoodRuleProdRow())
        End Function

        ''' <summary>
        ''' Same lookup over the FoodRule_FoodRulePartProfile relation, returning the profile links
        ''' whose FDR_ID matches this row's ID.
        ''' </summary>
        Public Function GetFoodRulePartProfileRows() As FoodRulePartProfileRow()
            Return CType(Me.GetChildRows("FoodRule_FoodRulePartProfile"), FoodRulePartProfileRow())
        End Function

    End Class

    Public Class FoodRuleProdDataTable
        Inherits TypedTable(Of FoodRuleProdRow)

        Public Sub New()
            ' FDR_ID is the child column of FoodRule_FoodRuleProd and must share its Guid type
            ' with FoodRule.ID for the relation to be built; Prod_ID is a plain Guid with no link
            ' here.
            MyBase.New("FoodRuleProd", _
                "ID", GetType(Guid), _
                "FDR_ID", GetType(Guid), _
                "Prod_ID", GetType(Guid), _
                "NutritionalEqNr", GetType(Decimal), _
                "InsertStfpID", GetType(Guid), _
                "InsertDt", GetType(Date))
            Me.KeyOnID()
        End Sub

        ''' <summary>
        ''' When EnforceConstraints is True, the FoodRule row whose ID equals this row's FDR_ID must
        ''' already be in the FoodRule table, otherwise the add raises InvalidConstraintException.
        ''' </summary>
        Public Sub AddFoodRuleProdRow(ByVal row As FoodRuleProdRow)
            Me.Rows.Add(row)
        End Sub

    End Class

    Public Class FoodRuleProdRow
        Inherits DataRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property ID() As Guid
            Get
                Return Me("ID")
            End Get
            Set(ByVal value As Guid)
                Me("ID") = value
            End Set
        End Property

        ''' <summary>
        ''' On a row already in the table, assigning an FDR_ID that no FoodRule row carries is
        ''' rejected by the foreign key while constraints are enforced.
        ''' </summary>
        Public Property FDR_ID() As Guid
            Get
                Return Me("FDR_ID")
            End Get
            Set(ByVal value As Guid)
                Me("FDR_ID") = value
            End Set
        End Property

        Public Property Prod_ID() As Guid
            Get
                Return Me("Prod_ID")
            End Get
            Set(ByVal value As Guid)
                Me("Prod_ID") = value
            End Set
        End Property

        ''' <summary>
        ''' Decimal with no null test, so reading it while it holds DBNull throws.
        ''' </summary>
        Public Property NutritionalEqNr() As Decimal
            Get
                Return Me("NutritionalEqNr")
            End Get
            Set(ByVal value As Decimal)
                Me("NutritionalEqNr") = value
            End Set
        End Property

        Public Property InsertStfpID() As Guid
            Get
                Return Me("InsertStfpID")
            End Get
            Set(ByVal value As Guid)
                Me("InsertStfpID") = value
            End Set
        End Property

        Public Property InsertDt() As Date
            Get
                Return Me("InsertDt")
            End Get
            Set(ByVal value As Date)
                Me("InsertDt") = value
            End Set
        End Property

    End Class

    Public Class FoodRulePartProfileDataTable
        Inherits TypedTable(Of FoodRulePartProfileRow)

        Public Sub New()
            ' FDR_ID is the child column of FoodRule_FoodRulePartProfile; PPro_ID and Status are
            ' plain columns, and no relation built in this set ties PPro_ID to ParticipantProfile.
            MyBase.New("FoodRulePartProfile", _
                "ID", GetType(Guid), _
                "FDR_ID", GetType(Guid), _
                "PPro_ID", GetType(Guid), _
                "Status", GetType(String), _
                "InsertStfpID", GetType(Guid), _
                "InsertDt", GetType(Date))
            Me.KeyOnID()
        End Sub

        ''' <summary>
        ''' The parent FoodRule row must already be present, as for AddFoodRuleProdRow; deleting
        ''' that parent later removes this row too through the cascading delete rule.
        ''' </summary>
        Public Sub AddFoodRulePartProfileRow(ByVal row As FoodRulePartProfileRow)
            Me.Rows.Add(row)
        End Sub

    End Class

    Public Class FoodRulePartProfileRow
        Inherits DataRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property ID() As Guid
            Get
                Return Me("ID")
            End Get
            Set(ByVal value As Guid)
                Me("ID") = value
            End Set
        End Property

        Public Property FDR_ID() As Guid
            Get
                Return Me("FDR_ID")
            End Get
            Set(ByVal value As Guid)
                Me("FDR_ID") = value
            End Set
        End Property

        Public Property PPro_ID() As Guid
            Get
                Return Me("PPro_ID")
            End Get
            Set(ByVal value As Guid)
                Me("PPro_ID") = value
            End Set
        End Property

        Public Property Status() As String
            Get
                Return Me("Status")
            End Get
            Set(ByVal value As String)
                Me("Status") = value
            End Set
        End Property

        Public Property InsertStfpID() As Guid
            Get
                Return Me("InsertStfpID")
            End Get
            Set(ByVal value As Guid)
                Me("InsertStfpID") = value
            End Set
        End Property

        Public Property InsertDt() As Date
            Get
                Return Me("InsertDt")
            End Get
            Set(ByVal value As Date)
                Me("InsertDt") = value
            End Set
        End Property

    End Class

    Public Class ParticipantProfileDataTable
        Inherits TypedTable(Of ParticipantProfileRow)

        Public Sub New()
            ' Name and type pairs; the In columns are Boolean, the two age columns Byte, so each
            ' holds 0 to 255, and MRx_ID is a Guid that the row lets be DBNull.
            MyBase.New("ParticipantProfile", _
                "ID", GetType(Guid), _
                "ParticipantTypeCd", GetType(String), _
                "BFExclusiveIn", GetType(Boolean), _
                "SpecialDietIn", GetType(Boolean), _
                "HomelessIn", GetType(Boolean), _
                "MultiplesIn", GetType(Boolean), _
                "MinAgeMoNr", GetType(Byte), _
                "MaxAgeMoNr", GetType(Byte), _
                "FoodPackageSwitchIn", GetType(Boolean), _
                "MRx_ID", GetType(Guid), _
                "Status", GetType(String), _
                "ModifyStfpID", GetType(Guid), _
                "ModifyDt", GetType(Date), _
                "InsertStfpID", GetType(Guid), _
                "InsertDt", GetType(Date))
            Me.KeyOnID()
        End Sub

        ''' <summary>
        ''' No relation touches ParticipantProfile, so its rows can be added in any order relative
        ''' to the other tables; Rows.Add still throws if the row already belongs to a table.
        ''' </summary>
        Public Sub AddParticipantProfileRow(ByVal row As ParticipantProfileRow)
            Me.Rows.Add(row)
        End Sub

    End Class

    Public Class ParticipantProfileRow
        Inherits DataRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property ID() As Guid
            Get
                Return Me("ID")
            End Get
            Set(ByVal value As Guid)
                Me("ID") = value
            End Set
        End Property

        Public Property ParticipantTypeCd() As String
            Get
                Return Me("ParticipantTypeCd")
            End Get
            Set(ByVal value As String)
                Me("ParticipantTypeCd") = value
            End Set
        End Property

        ''' <summary>
        ''' The Boolean In columns have no null tests; each must be set before it is read, since
        ''' converting DBNull to Boolean throws.
        ''' </summary>
        Public Property BFExclusiveIn() As Boolean
            Get
                Return Me("BFExclusiveIn")
            End Get
            Set(ByVal value As Boolean)
                Me("BFExclusiveIn") = value
            End Set
        End Property

        Public Property SpecialDietIn() As Boolean
            Get
                Return Me("SpecialDietIn")
            End Get
            Set(ByVal value As Boolean)
                Me("SpecialDietIn") = value
            End Set
        End Property

        Public Property HomelessIn() As Boolean
            Get
                Return Me("HomelessIn")
            End Get
            Set(ByVal value As Boolean)
                Me("HomelessIn") = value
            End Set
        End Property

        Public Property MultiplesIn() As Boolean
            Get
                Return Me("MultiplesIn")
            End Get
            Set(ByVal value As Boolean)
                Me("MultiplesIn") = value
            End Set
        End Property

        ''' <summary>
        ''' Byte property, so values outside 0 to 255 cannot reach the column through it. The column
        ''' may be DBNull: test with IsMinAgeMoNrNull first, because this getter throws on DBNull.
        ''' </summary>
        Public Property MinAgeMoNr() As Byte
            Get
                Return Me("MinAgeMoNr")
            End Get
            Set(ByVal value As Byte)
                Me("MinAgeMoNr") = value
            End Set
        End Property

        Public Property MaxAgeMoNr() As Byte
            Get
                Return Me("MaxAgeMoNr")
            End Get
            Set(ByVal value As Byte)
                Me("MaxAgeMoNr") = value
            End Set
        End Property

        Public Property FoodPackageSwitchIn() As Boolean
            Get
                Return Me("FoodPackageSwitchIn")
            End Get
            Set(ByVal value As Boolean)
                Me("FoodPackageSwitchIn") = value
            End Set
        End Property

        ''' <summary>
        ''' MRx_ID can be cleared with SetMRx_IDNull; since Guid has no null value, test
        ''' IsMRx_IDNull before reading.
        ''' </summary>
        Public Property MRx_ID() As Guid
            Get
                Return Me("MRx_ID")
            End Get
            Set(ByVal value As Guid)
                Me("MRx_ID") = value
            End Set
        End Property

        Public Property Status() As String
            Get
                Return Me("Status")
            End Get
            Set(ByVal value As String)
                Me("Status") = value
            End Set
        End Property

        Public Property ModifyStfpID() As Guid
            Get
                Return Me("ModifyStfpID")
            End Get
            Set(ByVal value As Guid)
                Me("ModifyStfpID") = value
            End Set
        End Property

        Public Property ModifyDt() As Date
            Get
                Return Me("ModifyDt")
            End Get
            Set(ByVal value As Date)
                Me("ModifyDt") = value
            End Set
        End Property

        Public Property InsertStfpID() As Guid
            Get
                Return Me("InsertStfpID")
            End Get
            Set(ByVal value As Guid)
                Me("InsertStfpID") = value
            End Set
        End Property

        Public Property InsertDt() As Date
            Get
                Return Me("InsertDt")
            End Get
            Set(ByVal value As Date)
                Me("InsertDt") = value
            End Set
        End Property

        ''' <summary>
        ''' Each Is...Null test pairs with a Set...Null that writes Convert.DBNull, which is
        ''' DBNull.Value. For example, after SetMinAgeMoNrNull, IsMinAgeMoNrNull returns True and
        ''' reading MinAgeMoNr throws until a Byte is assigned again.
        ''' </summary>
        Public Function IsMinAgeMoNrNull() As Boolean
            Return Me.IsNull("MinAgeMoNr")
        End Function

        Public Sub SetMinAgeMoNrNull()
            Me("MinAgeMoNr") = Convert.DBNull
        End Sub

        Public Function IsMaxAgeMoNrNull() As Boolean
            Return Me.IsNull("MaxAgeMoNr")
        End Function

        Public Sub SetMaxAgeMoNrNull()
            Me("MaxAgeMoNr") = Convert.DBNull
        End Sub

        Public Function IsMRx_IDNull() As Boolean
            Return Me.IsNull("MRx_ID")
        End Function

        Public Sub SetMRx_IDNull()
            Me("MRx_ID") = Convert.DBNull
        End Sub

    End Class

    Public Class ProductCategoryDataTable
        Inherits TypedTable(Of ProductCategoryRow)

        Public Sub New()
            ' ProductCategory has no KeyOnID call, no Add method and no relation in this set;
            ' SubCategoryNr is a Short, from -32768 to 32767, and CategoryNr a Byte, from 0 to
            ' 255.
            MyBase.New("ProductCategory", _
                "ID", GetType(Guid), _
                "FC_ID", GetType(Guid), _
                "Name", GetType(String), _
                "SubCategoryNr", GetType(Short), _
                "CategoryNr", GetType(Byte))
        End Sub

    End Class

    Public Class ProductCategoryRow
        Inherits DataRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property ID() As Guid
            Get
                Return Me("ID")
            End Get
            Set(ByVal value As Guid)
                Me("ID") = value
            End Set
        End Property

        ''' <summary>
        ''' FC_ID is a plain Guid; no relation built in this set ties it to another table.
        ''' </summary>
        Public Property FC_ID() As Guid
            Get
                Return Me("FC_ID")
            End Get
            Set(ByVal value As Guid)
                Me("FC_ID") = value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return Me("Name")
            End Get
            Set(ByVal value As String)
                Me("Name") = value
            End Set
        End Property

        Public Property SubCategoryNr() As Short
            Get
                Return Me("SubCategoryNr")
            End Get
            Set(ByVal value As Short)
                Me("SubCategoryNr") = value
            End Set
        End Property

        Public Property CategoryNr() As Byte
            Get
                Return Me("CategoryNr")
            End Get
            Set(ByVal value As Byte)
                Me("CategoryNr") = value
            End Set
        End Property

    End Class

End Class
