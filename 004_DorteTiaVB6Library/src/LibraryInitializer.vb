Imports System.Reflection, System.Reflection.Emit, System.Threading

''' <summary>
''' Contains library initialization code.
''' Uses System.Reflection.Emit to avoid early binding.
''' </summary>
Public Class LibraryInitializer
    ''' <summary>
    ''' Built once by the shared constructor. Every public member reaches the emitted methods
    ''' only through reflection on this type and its single instance.
    ''' </summary>
    Private Shared Type As Type
    Private Shared Obj As Object

    ''' <summary>
    ''' Runs once per AppDomain. If emitting fails here, every later use of the class throws
    ''' TypeInitializationException.
    ''' </summary>
    Shared Sub New()
        'create the dynamic type and an instance of it, so its methods can be invoked from all threads
        Type = CreateType()
        Obj = Activator.CreateInstance(Type)
    End Sub

    ''' <summary>
    ''' Returns True only when the first eight bytes of the assembly's public key token match
    ''' one of three accepted values. Exceptions from the emitted code arrive wrapped in
    ''' TargetInvocationException.
    ''' </summary>
    Public Function CAK(ByVal asm As Assembly) As Boolean
        Return CBool(Type.InvokeMember("CAK", BindingFlags.InvokeMethod, Nothing, Obj, New Object() {asm}))
    End Function

    ''' <summary>
    ''' Decodes and checks id. Only when it passes is its low byte written to the non-public
    ''' static EventBits field of vb6utilsType; otherwise it returns without any change or
    ''' error.
    ''' </summary>
    Public Sub SetId(ByVal asm As Assembly, ByVal vb6utilsType As Type, ByVal id As Long)
        Type.InvokeMember("SetId", BindingFlags.InvokeMethod, Nothing, Obj, New Object() {asm, vb6utilsType, id})
    End Sub

    ''' <summary>
    ''' Builds the id that SetId accepts. text is a list separated by commas or semicolons, and
    ''' only the low byte of bits is kept, stored in the id's low 8 bits before the final
    ''' multiply by 13.
    ''' </summary>
    Public Function GetId(ByVal asm As Assembly, ByVal text As String, ByVal bits As Integer) As Long
        Return CLng(Type.InvokeMember("GetId", BindingFlags.InvokeMethod, Nothing, Obj, New Object() {asm, text, bits}))
    End Function

    Private Shared Function CreateType() As Type
        With System.Threading.Thread.GetDomain
            Dim asmName As New System.Reflection.AssemblyName
            asmName.Name = "__TempAsm2"
            ' The dynamic assembly is Run-only, so it exists only in memory for this
            ' AppDomain.
            Dim tempType As TypeBuilder = .DefineDynamicAssembly(asmName, AssemblyBuilderAccess.Run).DefineDynamicModule("TempMod").DefineType("TempType", TypeAttributes.Public)
            ' The three methods call each other by name through InvokeMember, so all must be
            ' defined before CreateType and these names must match the strings emitted in
            ' their bodies.
            CreateGetIdMethodInfo(tempType)
            CreateSetIdMethodInfo(tempType)
            CreateCAKMethodInfo(tempType)
            Return tempType.CreateType
        End With
    End Function

    Private Shared Sub CreateCAKMethodInfo(ByVal builder As TypeBuilder)
        Dim il As ILGenerator
        Dim notFirstToken, notSecondToken, notThirdToken As Emit.Label
        Dim method As MethodBuilder
        Dim getNameMethod, getPublicKeyTokenMethod, toInt64Method As MethodInfo
        Dim methodAttrs As MethodAttributes = MethodAttributes.Public
        method = builder.DefineMethod("CAK", methodAttrs)
        getNameMethod = GetType(System.Reflection.Assembly).GetMethod("GetName", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic, Nothing, New System.Type() {}, Nothing)
        getPublicKeyTokenMethod = GetType(System.Reflection.AssemblyName).GetMethod("GetPublicKeyToken", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic, Nothing, New System.Type() {}, Nothing)
        toInt64Method = GetType(BitConverter).GetMethod("ToInt64", BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic, Nothing, New System.Type() {GetType(Byte()), GetType(Integer)}, Nothing)
        method.SetReturnType(GetType(Boolean))
        method.SetParameters(New System.Type() {GetType(System.Reflection.Assembly)})
        method.DefineParameter(1, ParameterAttributes.None, "asm")
        il = method.GetILGenerator()
        ' The IL below addresses locals by index (Stloc_0, Ldloc_2), so these declarations
        ' must keep this order.
        il.DeclareLocal(GetType(Byte()))
        il.DeclareLocal(GetType(Boolean))
        il.DeclareLocal(GetType(Long))
        notFirstToken = il.DefineLabel()
        notSecondToken = il.DefineLabel()
        notThirdToken = il.DefineLabel()
        il.Emit(OpCodes.Ldarg_1)
        il.Emit(OpCodes.Callvirt, getNameMethod)
        il.Emit(OpCodes.Callvirt, getPublicKeyTokenMethod)
        ' BitConverter reads the first eight token bytes in machine byte order. A null token
        ' or one shorter than eight bytes makes ToInt64 throw, so CAK raises an exception
        ' instead of returning False.
        il.Emit(OpCodes.Stloc_0)
        il.Emit(OpCodes.Ldloc_0)
        il.Emit(OpCodes.Ldc_I4_0)
        il.Emit(OpCodes.Call, toInt64Method)
        il.Emit(OpCodes.Stloc_2)
        il.Emit(OpCodes.Ldloc_2)
        ' Each constant needs exact equality; the first match returns True at once.
        il.Emit(OpCodes.Ldc_I8, -6613693647718145937L)
        il.Emit(OpCodes.Bne_Un, notFirstToken)
        il.Emit(OpCodes.Ldc_I4_1)
        il.Emit(OpCodes.Ret)
        il.MarkLabel(notFirstToken)
        il.Emit(OpCodes.Ldloc_2)
        il.Emit(OpCodes.Ldc_I8, -2250423978356961476L)
        il.Emit(OpCodes.Bne_Un, notSecondToken)
        il.Emit(OpCodes.Ldc_I4_1)
        il.Emit(OpCodes.Ret)
        il.MarkLabel(notSecondToken)
        il.Emit(OpCodes.Ldloc_2)
        il.Emit(OpCodes.Ldc_I8, 862223956695291040L)
        il.Emit(OpCodes.Bne_Un, notThirdToken)
        il.Emit(OpCodes.Ldc_I4_1)
        il.Emit(OpCodes.Ret)
        il.MarkLabel(notThirdToken)
        il.Emit(OpCodes.Ldc_I4_0)
        il.Emit(OpCodes.Ret)
    End Sub

    Private Shared Sub CreateSetIdMethodInfo(ByVal builder As TypeBuilder)
        Dim argsLocal, cakArgsLocal, eventArgsLocal As LocalBuilder
        Dim asmParam As ParameterBuilder
        Dim optionLocal, invalidLocal As LocalBuilder
        Dim il As ILGenerator
        Dim idParam As ParameterBuilder
        Dim nextType, loopCondition, checkCak, afterCheck, exitLabel, notMultiple, loopBody As Emit.Label
        Dim method As MethodBuilder
        Dim getTypesMethod, invokeMemberMethod, toLongMethod, toBooleanMethod, isClassMethod, isNestedMethod, fullNameMethod, indexOfMethod, nameMethod, concatMethod, assemblyMethod, getTypeMethod As MethodInfo
        Dim methodAttrs As MethodAttributes = MethodAttributes.Public
        Dim currentIdLocal, originalIdLocal, currentTypeLocal, sourcesLocal As LocalBuilder
        Dim vb6utilsTypeParam As ParameterBuilder
        Dim typesLocal, tempLocal, indexLocal As LocalBuilder
        method = builder.DefineMethod("SetId", methodAttrs)
        getTypesMethod = GetType(System.Reflection.Assembly).GetMethod("GetTypes", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic, Nothing, New System.Type() {}, Nothing)
        isClassMethod = GetType(System.Type).GetMethod("get_IsClass", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic, Nothing, New System.Type() {}, Nothing)
        isNestedMethod = GetType(System.Type).GetMethod("get_IsNested", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic, Nothing, New System.Type() {}, Nothing)
        fullNameMethod = GetType(System.Type).GetMethod("get_FullName", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic, Nothing, New System.Type() {}, Nothing)
        indexOfMethod = GetType(String).GetMethod("IndexOf", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic, Nothing, New System.Type() {GetType(String)}, Nothing)
        nameMethod = GetType(System.Reflection.MemberInfo).GetMethod("get_Name", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic, Nothing, New System.Type() {}, Nothing)
        concatMethod = GetType(String).GetMethod("Concat", BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic, Nothing, New System.Type() {GetType(String), GetType(String), GetType(String)}, Nothing)
        assemblyMethod = GetType(System.Type).GetMethod("get_Assembly", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic, Nothing, New System.Type() {}, Nothing)
        getTypeMethod = GetType(Object).GetMethod("GetType", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic, Nothing, New System.Type() {}, Nothing)
        invokeMemberMethod = GetType(System.Type).GetMethod("InvokeMember", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic, Nothing, New System.Type() {GetType(String), GetType(BindingFlags), GetType(Binder), GetType(Object), GetType(Object())}, Nothing)
        toLongMethod = GetType(Microsoft.VisualBasic.CompilerServices.Conversions).GetMethod("ToLong", BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic, Nothing, New System.Type() {GetType(Object)}, Nothing)
        toBooleanMethod = GetType(Microsoft.VisualBasic.CompilerServices.Conversions).GetMethod("ToBoolean", BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic, Nothing, New System.Type() {GetType(Object)}, Nothing)
        method.SetReturnType(GetType(Void))
        method.SetParameters(New System.Type() {GetType(System.Reflection.Assembly), GetType(System.Type), GetType(Long)})
        asmParam = method.DefineParameter(1, ParameterAttributes.None, "asm")
        vb6utilsTypeParam = method.DefineParameter(2, ParameterAttributes.None, "vb6utilsType")
        idParam = method.DefineParameter(3, ParameterAttributes.None, "id")
        ' Locals are addressed by index below (Stloc_S 5, Ldloc_S 10 and so on), so these
        ' declarations must stay in this order.
        il = method.GetILGenerator()
        optionLocal = il.DeclareLocal(GetType(Integer))
        invalidLocal = il.DeclareLocal(GetType(Boolean))
        originalIdLocal = il.DeclareLocal(GetType(Long))
        argsLocal = il.DeclareLocal(GetType(Object()))
        currentIdLocal = il.DeclareLocal(GetType(Long))
        sourcesLocal = il.DeclareLocal(GetType(String))
        currentTypeLocal = il.DeclareLocal(GetType(System.Type))
        cakArgsLocal = il.DeclareLocal(GetType(Object()))
        eventArgsLocal = il.DeclareLocal(GetType(Object()))
        indexLocal = il.DeclareLocal(GetType(Integer))
        typesLocal = il.DeclareLocal(GetType(System.Type()))
        tempLocal = il.DeclareLocal(GetType(Object()))
        notMultiple = il.DefineLabel()
        checkCak = il.DefineLabel()
        loopCondition = il.DefineLabel()
        nextType = il.DefineLabel()
        loopBody = il.DefineLabel()
        afterCheck = il.DefineLabel()
        exitLabel = il.DefineLabel()
        ' Keep the untouched id in local 2; a rebuilt id is compared with it later.
        il.Emit(OpCodes.Ldarg_3)
        il.Emit(OpCodes.Stloc_2)
        ' Undo GetId's last step. Division by 13 is exact for ids GetId produced, e.g.
        ' 480,192,271,130 / 13 = 36,937,867,010, and truncates otherwise.
        il.Emit(OpCodes.Ldarg_3)
        il.Emit(OpCodes.Ldc_I4_S, 13)
        il.Emit(OpCodes.Conv_I8)
        il.Emit(OpCodes.Div)
        il.Emit(OpCodes.Starg_S, 3)
        ' The low byte is the option bits: 36,937,867,010 And 255 = 2.
        il.Emit(OpCodes.Ldarg_3)
        il.Emit(OpCodes.Ldc_I4, 255)
        il.Emit(OpCodes.Conv_I8)
        il.Emit(OpCodes.And)
        il.Emit(OpCodes.Conv_Ovf_I4)
        il.Emit(OpCodes.Stloc_0)
        ' The arithmetic shift drops the option byte and leaves the hash: 36,937,867,010 >> 8
        ' = 144,288,543.
        il.Emit(OpCodes.Ldarg_3)
        il.Emit(OpCodes.Ldc_I4_8)
        il.Emit(OpCodes.Shr)
        il.Emit(OpCodes.Starg_S, 3)
        il.Emit(OpCodes.Ldc_I4_0)
        il.Emit(OpCodes.Stloc_1)
        ' A multiple of 792347 is the form GetId gives an assembly without an accepted key, so
        ' it is flagged invalid.
        il.Emit(OpCodes.Ldarg_3)
        il.Emit(OpCodes.Ldc_I4, 792347)
        il.Emit(OpCodes.Conv_I8)
        il.Emit(OpCodes.[Rem])
        il.Emit(OpCodes.Ldc_I4_0)
        il.Emit(OpCodes.Conv_I8)
        il.Emit(OpCodes.Bne_Un, notMultiple)
        il.Emit(OpCodes.Ldc_I4_1)
        il.Emit(OpCodes.Stloc_1)
        il.MarkLabel(notMultiple)
        ' A multiple of 438567 is the form GetId gives an accepted key with even bits, and it
        ' is settled by calling CAK instead of rebuilding the hash. 144,288,543 = 329 × 438567
        ' takes this branch.
        il.Emit(OpCodes.Ldarg_3)
        il.Emit(OpCodes.Ldc_I4, 438567)
        il.Emit(OpCodes.Conv_I8)
        il.Emit(OpCodes.[Rem])
        il.Emit(OpCodes.Ldc_I4_0)
        il.Emit(OpCodes.Conv_I8)
        il.Emit(OpCodes.Beq, checkCak)
        ' Otherwise rebuild the class list of asm: names of top-level classes whose full name
        ' lacks ".My.", each followed by ",". Adding, removing or renaming such a class
        ' changes the rebuilt id.
        il.Emit(OpCodes.Ldstr, "")
        il.Emit(OpCodes.Stloc_S, 5)
        il.Emit(OpCodes.Ldarg_1)
        ' GetTypes throws ReflectionTypeLoadException if any type fails to load, and that
        ' exception leaves SetId.
        il.Emit(OpCodes.Callvirt, getTypesMethod)
        il.Emit(OpCodes.Stloc_S, 10)
        il.Emit(OpCodes.Ldc_I4_0)
        il.Emit(OpCodes.Stloc_S, 9)
        il.Emit(OpCodes.Br, loopCondition)
        il.MarkLabel(loopBody)
        il.Emit(OpCodes.Ldloc_S, 10)
        il.Emit(OpCodes.Ldloc_S, 9)
        il.Emit(OpCodes.Ldelem_Ref)
        il.Emit(OpCodes.Stloc_S, 6)
        il.Emit(OpCodes.Ldloc_S, 6)
        il.Emit(OpCodes.Callvirt, isClassMethod)
        il.Emit(OpCodes.Brfalse, nextType)
        il.Emit(OpCodes.Ldloc_S, 6)
        il.Emit(OpCodes.Callvirt, isNestedMethod)
        il.Emit(OpCodes.Brtrue, nextType)
        il.Emit(OpCodes.Ldloc_S, 6)
        il.Emit(OpCodes.Callvirt, fullNameMethod)
        il.Emit(OpCodes.Ldstr, ".My.")
        il.Emit(OpCodes.Callvirt, indexOfMethod)
        il.Emit(OpCodes.Ldc_I4_0)
        il.Emit(OpCodes.Bge, nextType)
        il.Emit(OpCodes.Ldloc_S, 5)
        il.Emit(OpCodes.Ldloc_S, 6)
        il.Emit(OpCodes.Callvirt, nameMethod)
        il.Emit(OpCodes.Ldstr, ",")
        il.Emit(OpCodes.Call, concatMethod)
        il.Emit(OpCodes.Stloc_S, 5)
        il.MarkLabel(nextType)
        il.Emit(OpCodes.Ldloc_S, 9)
        il.Emit(OpCodes.Ldc_I4_1)
        il.Emit(OpCodes.Add_Ovf)
        il.Emit(OpCodes.Stloc_S, 9)
        il.MarkLabel(loopCondition)
        il.Emit(OpCodes.Ldloc_S, 9)
        il.Emit(OpCodes.Ldloc_S, 10)
        il.Emit(OpCodes.Ldlen)
        il.Emit(OpCodes.Conv_Ovf_I4)
        il.Emit(OpCodes.Blt, loopBody)
        ' vb6utilsType.Assembly is passed as the assembly to check, with the decoded option
        ' byte as bits, so the rebuilt id matches only if the same bits produced the original.
        il.Emit(OpCodes.Ldc_I4_3)
        il.Emit(OpCodes.Newarr, GetType(Object))
        il.Emit(OpCodes.Stloc_S, 11)
        il.Emit(OpCodes.Ldloc_S, 11)
        il.Emit(OpCodes.Ldc_I4_0)
        il.Emit(OpCodes.Ldarg_2)
        il.Emit(OpCodes.Callvirt, assemblyMethod)
        il.Emit(OpCodes.Stelem_Ref)
        il.Emit(OpCodes.Ldloc_S, 11)
        il.Emit(OpCodes.Ldc_I4_1)
        il.Emit(OpCodes.Ldloc_S, 5)
        il.Emit(OpCodes.Stelem_Ref)
        il.Emit(OpCodes.Ldloc_S, 11)
        il.Emit(OpCodes.Ldc_I4_2)
        il.Emit(OpCodes.Ldloc_0)
        il.Emit(OpCodes.Box, GetType(Integer))
        il.Emit(OpCodes.Stelem_Ref)
        il.Emit(OpCodes.Ldloc_S, 11)
        il.Emit(OpCodes.Stloc_3)
        ' 256 is BindingFlags.InvokeMethod; the call goes to GetId on this same instance.
        il.Emit(OpCodes.Ldarg_0)
        il.Emit(OpCodes.Callvirt, getTypeMethod)
        il.Emit(OpCodes.Ldstr, "GetId")
        il.Emit(OpCodes.Ldc_I4, 256)
        il.Emit(OpCodes.Ldnull)
        il.Emit(OpCodes.Ldarg_0)
        il.Emit(OpCodes.Ldloc_3)
        il.Emit(OpCodes.Callvirt, invokeMemberMethod)
        il.Emit(OpCodes.Call, toLongMethod)
        il.Emit(OpCodes.Stloc_S, 4)
        ' Any difference from the original id flags it invalid. A match leaves the flag as the
        ' 792347 test set it.
        il.Emit(OpCodes.Ldloc_S, 4)
        il.Emit(OpCodes.Ldloc_2)
        il.Emit(OpCodes.Beq, afterCheck)
        il.Emit(OpCodes.Ldc_I4_1)
        il.Emit(OpCodes.Stloc_1)
        il.Emit(OpCodes.Br, afterCheck)
        ' The flag becomes the negation of CAK on vb6utilsType's assembly.
        il.MarkLabel(checkCak)
        il.Emit(OpCodes.Ldc_I4_1)
        il.Emit(OpCodes.Newarr, GetType(Object))
        il.Emit(OpCodes.Stloc_S, 11)
        il.Emit(OpCodes.Ldloc_S, 11)
        il.Emit(OpCodes.Ldc_I4_0)
        il.Emit(OpCodes.Ldarg_2)
        il.Emit(OpCodes.Callvirt, assemblyMethod)
        il.Emit(OpCodes.Stelem_Ref)
        il.Emit(OpCodes.Ldloc_S, 11)
        il.Emit(OpCodes.Stloc_S, 7)
        il.Emit(OpCodes.Ldarg_0)
        il.Emit(OpCodes.Callvirt, getTypeMethod)
        il.Emit(OpCodes.Ldstr, "CAK")
        il.Emit(OpCodes.Ldc_I4, 256)
        il.Emit(OpCodes.Ldnull)
        il.Emit(OpCodes.Ldarg_0)
        il.Emit(OpCodes.Ldloc_S, 7)
        il.Emit(OpCodes.Callvirt, invokeMemberMethod)
        il.Emit(OpCodes.Call, toBooleanMethod)
        il.Emit(OpCodes.Ldc_I4_0)
        il.Emit(OpCodes.Ceq)
        il.Emit(OpCodes.Stloc_1)
        il.MarkLabel(afterCheck)
        ' Invalid ids leave without setting anything and without an exception.
        il.Emit(OpCodes.Ldloc_1)
        il.Emit(OpCodes.Brtrue, exitLabel)
        il.Emit(OpCodes.Ldc_I4_1)
        il.Emit(OpCodes.Newarr, GetType(Object))
        il.Emit(OpCodes.Stloc_S, 11)
        il.Emit(OpCodes.Ldloc_S, 11)
        il.Emit(OpCodes.Ldc_I4_0)
        il.Emit(OpCodes.Ldloc_0)
        il.Emit(OpCodes.Box, GetType(Integer))
        il.Emit(OpCodes.Stelem_Ref)
        il.Emit(OpCodes.Ldloc_S, 11)
        il.Emit(OpCodes.Stloc_S, 8)
        ' 2088 is SetField Or NonPublic Or Static. EventBits must therefore be a non-public
        ' static field of vb6utilsType that accepts a boxed Integer; if it is absent,
        ' InvokeMember throws.
        il.Emit(OpCodes.Ldarg_2)
        il.Emit(OpCodes.Ldstr, "EventBits")
        il.Emit(OpCodes.Ldc_I4, 2088)
        il.Emit(OpCodes.Ldnull)
        il.Emit(OpCodes.Ldnull)
        il.Emit(OpCodes.Ldloc_S, 8)
        il.Emit(OpCodes.Callvirt, invokeMemberMethod)
        il.Emit(OpCodes.Pop)
        il.MarkLabel(exitLabel)
        il.Emit(OpCodes.Ret)
    End Sub

    Private Shared Sub CreateGetIdMethodInfo(ByVal builder As TypeBuilder)
        Dim argsLocal As LocalBuilder
        Dim asmParam, bitsParam As ParameterBuilder
        Dim charLocal As LocalBuilder
        Dim il As ILGenerator
        Dim optionLocal, hashLocal, indexLocal As LocalBuilder
        Dim loopCondition, validated, oddBits, finish, loopBody, separatorFound, notSeparator, nextChar As Emit.Label
        Dim method As MethodBuilder
        Dim lengthMethod, charsMethod, toStringMethod, compareStringMethod, getTypeMethod, invokeMemberMethod, toBooleanMethod As MethodInfo
        Dim methodAttrs As MethodAttributes = MethodAttributes.Public
        Dim countLocal, isValidLocal As LocalBuilder
        Dim textParam As ParameterBuilder
        Dim tempLocal, limitLocal As LocalBuilder
        method = builder.DefineMethod("GetId", methodAttrs)
        lengthMethod = GetType(String).GetMethod("get_Length", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic, Nothing, New System.Type() {}, Nothing)
        charsMethod = GetType(String).GetMethod("get_Chars", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic, Nothing, New System.Type() {GetType(Integer)}, Nothing)
        toStringMethod = GetType(Microsoft.VisualBasic.CompilerServices.Conversions).GetMethod("ToString", BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic, Nothing, New System.Type() {GetType(Char)}, Nothing)
        compareStringMethod = GetType(Microsoft.VisualBasic.CompilerServices.Operators).GetMethod("CompareString", BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic, Nothing, New System.Type() {GetType(String), GetType(String), GetType(Boolean)}, Nothing)
        getTypeMethod = GetType(Object).GetMethod("GetType", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic, Nothing, New System.Type() {}, Nothing)
        invokeMemberMethod = GetType(System.Type).GetMethod("InvokeMember", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic, Nothing, New System.Type() {GetType(String), GetType(BindingFlags), GetType(Binder), GetType(Object), GetType(Object())}, Nothing)
        toBooleanMethod = GetType(Microsoft.VisualBasic.CompilerServices.Conversions).GetMethod("ToBoolean", BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic, Nothing, New System.Type() {GetType(Object)}, Nothing)
        method.SetReturnType(GetType(Long))
        method.SetParameters(New System.Type() {GetType(System.Reflection.Assembly), GetType(String), GetType(Integer)})
        asmParam = method.DefineParameter(1, ParameterAttributes.None, "asm")
        textParam = method.DefineParameter(2, ParameterAttributes.None, "text")
        bitsParam = method.DefineParameter(3, ParameterAttributes.None, "bits")
        il = method.GetILGenerator()
        argsLocal = il.DeclareLocal(GetType(Object()))
        optionLocal = il.DeclareLocal(GetType(Long))
        hashLocal = il.DeclareLocal(GetType(Long))
        countLocal = il.DeclareLocal(GetType(Integer))
        isValidLocal = il.DeclareLocal(GetType(Boolean))
        charLocal = il.DeclareLocal(GetType(Char))
        indexLocal = il.DeclareLocal(GetType(Integer))
        limitLocal = il.DeclareLocal(GetType(Integer))
        tempLocal = il.DeclareLocal(GetType(Object()))
        loopCondition = il.DefineLabel()
        separatorFound = il.DefineLabel()
        notSeparator = il.DefineLabel()
        nextChar = il.DefineLabel()
        loopBody = il.DefineLabel()
        validated = il.DefineLabel()
        finish = il.DefineLabel()
        oddBits = il.DefineLabel()
        ' Only the low byte of bits is kept because it becomes the id's low 8 bits, which
        ' SetId reads back with And 255.
        il.Emit(OpCodes.Ldarg_3)
        il.Emit(OpCodes.Ldc_I4, 255)
        il.Emit(OpCodes.And)
        il.Emit(OpCodes.Starg_S, 3)
        il.Emit(OpCodes.Ldc_I4_0)
        il.Emit(OpCodes.Conv_I8)
        il.Emit(OpCodes.Stloc_2)
        il.Emit(OpCodes.Ldc_I4_0)
        il.Emit(OpCodes.Stloc_3)
        ' 0 and Length - 1 are pushed together, then stored as limit (local 7) and index
        ' (local 6). A null text throws on Length. Empty text gives limit -1, skips the loop
        ' and leaves hash 0.
        il.Emit(OpCodes.Ldc_I4_0)
        il.Emit(OpCodes.Ldarg_2)
        il.Emit(OpCodes.Callvirt, lengthMethod)
        il.Emit(OpCodes.Ldc_I4_1)
        il.Emit(OpCodes.Sub_Ovf)
        il.Emit(OpCodes.Stloc_S, 7)
        il.Emit(OpCodes.Stloc_S, 6)
        il.Emit(OpCodes.Br, loopCondition)
        il.MarkLabel(loopBody)
        ' count rises before the separator test, so the character after a separator gets count
        ' 1.
        il.Emit(OpCodes.Ldloc_3)
        il.Emit(OpCodes.Ldc_I4_1)
        il.Emit(OpCodes.Add_Ovf)
        il.Emit(OpCodes.Stloc_3)
        il.Emit(OpCodes.Ldarg_2)
        il.Emit(OpCodes.Ldloc_S, 6)
        il.Emit(OpCodes.Callvirt, charsMethod)
        il.Emit(OpCodes.Stloc_S, 5)
        ' Binary comparison (False) against ";" and ",". Either one resets count to 0 and adds
        ' nothing to the hash.
        il.Emit(OpCodes.Ldloc_S, 5)
        il.Emit(OpCodes.Call, toStringMethod)
        il.Emit(OpCodes.Ldstr, ";")
        il.Emit(OpCodes.Ldc_I4_0)
        il.Emit(OpCodes.Call, compareStringMethod)
        il.Emit(OpCodes.Ldc_I4_0)
        il.Emit(OpCodes.Beq, separatorFound)
        il.Emit(OpCodes.Ldloc_S, 5)
        il.Emit(OpCodes.Call, toStringMethod)
        il.Emit(OpCodes.Ldstr, ",")
        il.Emit(OpCodes.Ldc_I4_0)
        il.Emit(OpCodes.Call, compareStringMethod)
        il.Emit(OpCodes.Ldc_I4_0)
        il.Emit(OpCodes.Bne_Un, notSeparator)
        il.MarkLabel(separatorFound)
        il.Emit(OpCodes.Ldc_I4_0)
        il.Emit(OpCodes.Stloc_3)
        il.Emit(OpCodes.Br, nextChar)
        il.MarkLabel(notSeparator)
        ' hash += code × count². For "AB": 65×1 + 66×4 = 329. The product is checked Int32
        ' arithmetic, so a very long item throws OverflowException. Because count restarts for
        ' each item and addition commutes, reordering items leaves the hash unchanged.
        il.Emit(OpCodes.Ldloc_2)
        il.Emit(OpCodes.Ldloc_S, 5)
        il.Emit(OpCodes.Ldloc_3)
        il.Emit(OpCodes.Mul_Ovf)
        il.Emit(OpCodes.Ldloc_3)
        il.Emit(OpCodes.Mul_Ovf)
        il.Emit(OpCodes.Conv_I8)
        il.Emit(OpCodes.Add_Ovf)
        il.Emit(OpCodes.Stloc_2)
        il.MarkLabel(nextChar)
        il.Emit(OpCodes.Ldloc_S, 6)
        il.Emit(OpCodes.Ldc_I4_1)
        il.Emit(OpCodes.Add_Ovf)
        il.Emit(OpCodes.Stloc_S, 6)
        il.MarkLabel(loopCondition)
        il.Emit(OpCodes.Ldloc_S, 6)
        il.Emit(OpCodes.Ldloc_S, 7)
        il.Emit(OpCodes.Ble, loopBody)
        ' CAK is invoked by name on this same instance with asm.
        il.Emit(OpCodes.Ldc_I4_1)
        il.Emit(OpCodes.Newarr, GetType(Object))
        il.Emit(OpCodes.Stloc_S, 8)
        il.Emit(OpCodes.Ldloc_S, 8)
        il.Emit(OpCodes.Ldc_I4_0)
        il.Emit(OpCodes.Ldarg_1)
        il.Emit(OpCodes.Stelem_Ref)
        il.Emit(OpCodes.Ldloc_S, 8)
        il.Emit(OpCodes.Stloc_0)
        il.Emit(OpCodes.Ldarg_0)
        il.Emit(OpCodes.Callvirt, getTypeMethod)
        il.Emit(OpCodes.Ldstr, "CAK")
        il.Emit(OpCodes.Ldc_I4, 256)
        il.Emit(OpCodes.Ldnull)
        il.Emit(OpCodes.Ldarg_0)
        il.Emit(OpCodes.Ldloc_0)
        il.Emit(OpCodes.Callvirt, invokeMemberMethod)
        il.Emit(OpCodes.Call, toBooleanMethod)
        il.Emit(OpCodes.Stloc_S, 4)
        il.Emit(OpCodes.Ldloc_S, 4)
        il.Emit(OpCodes.Brtrue, validated)
        ' No accepted key: multiply by 792347, the form SetId treats as invalid.
        il.Emit(OpCodes.Ldloc_2)
        il.Emit(OpCodes.Ldc_I4, 792347)
        il.Emit(OpCodes.Conv_I8)
        il.Emit(OpCodes.Mul_Ovf)
        il.Emit(OpCodes.Stloc_2)
        il.Emit(OpCodes.Br, finish)
        il.MarkLabel(validated)
        ' Accepted key: even bits multiply by 438567, odd bits by 45239. For example, 329 ×
        ' 438567 = 144,288,543.
        il.Emit(OpCodes.Ldarg_3)
        il.Emit(OpCodes.Ldc_I4_1)
        il.Emit(OpCodes.And)
        il.Emit(OpCodes.Ldc_I4_0)
        il.Emit(OpCodes.Bne_Un, oddBits)
        il.Emit(OpCodes.Ldloc_2)
        il.Emit(OpCodes.Ldc_I4, 438567)
        il.Emit(OpCodes.Conv_I8)
        il.Emit(OpCodes.Mul_Ovf)
        il.Emit(OpCodes.Stloc_2)
        il.Emit(OpCodes.Br, finish)
        il.MarkLabel(oddBits)
        il.Emit(OpCodes.Ldloc_2)
        il.Emit(OpCodes.Ldc_I4, 45239)
        il.Emit(OpCodes.Conv_I8)
        il.Emit(OpCodes.Mul_Ovf)
        il.Emit(OpCodes.Stloc_2)
        il.MarkLabel(finish)
        ' Shift the hash past the option byte and place bits there: (144,288,543 << 8) Or 2 =
        ' 36,937,867,010. Shl is unchecked, so high bits can be lost.
        il.Emit(OpCodes.Ldloc_2)
        il.Emit(OpCodes.Ldc_I4_8)
        il.Emit(OpCodes.Shl)
        il.Emit(OpCodes.Ldarg_3)
        il.Emit(OpCodes.Conv_I8)
        il.Emit(OpCodes.Or)
        il.Emit(OpCodes.Stloc_2)
        ' A final checked multiply by 13, which SetId divides out: 36,937,867,010 × 13 =
        ' 480,192,271,130.
        il.Emit(OpCodes.Ldloc_2)
        il.Emit(OpCodes.Ldc_I4_S, 13)
        il.Emit(OpCodes.Conv_I8)
        il.Emit(OpCodes.Mul_Ovf)
        il.Emit(OpCodes.Ret)
    End Sub
End Class
