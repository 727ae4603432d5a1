namespace DTS
{


    /// <summary>
    /// Represents the object that describes tasks and is the container for all available DTS tasks.
    /// </summary>
    [System.Runtime.InteropServices.TypeLibType(((short)(4288)))]
    [System.Runtime.InteropServices.Guid("10030101-EB1C-11CF-AE6E-00AA004A34D5")]
    [System.Reflection.DefaultMember("Item")]
    [System.Runtime.InteropServices.ComImport()]
    public interface TaskInfos : DTS.IDTSStdObject, System.Collections.IEnumerable
    {

        /// <summary>
        /// Gets a reference to an item by the index value.
        /// </summary>
        /// <param name="Index">[in] A <see cref="T:System.Object" /> that indicates either the 1-based ordinal position of the item in the collection or a string representing the name of the item.</param>
        /// <returns>DTS.TaskInfo</returns>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.InteropServices.DispIdAttribute(0)]
        DTS.TaskInfo Item([System.Runtime.InteropServices.InAttribute()][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Index);

        /// <summary>
        /// Gets a new enumerator object that enumerates the collection of objects.
        /// </summary>
        /// <returns>Returns a type that implements <see cref="T:System.Collections.IEnumerator" />.</returns>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler" +
            ", CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f" +
            "11d50a3a")]
        [System.Runtime.InteropServices.TypeLibFunc(((short)(1)))]
        [System.Runtime.InteropServices.DispIdAttribute(-4)]
        System.Collections.IEnumerator GetEnumerator();


        /// <summary>
        /// Gets the number of objects in the collection.
        /// </summary>
        /// <value>Integer</value>
        /// <remarks>Read-only.</remarks>
        [System.Runtime.InteropServices.DispIdAttribute(5)]
        int Count
        {
            // The member order in this interface fixes its COM vtable layout, so moving, adding or
            // removing a member here shifts every slot after it and sends calls to the wrong
            // native method. Count is the upper bound for the 1-based Index that Item takes: an
            // empty collection reports 0 and has no valid numeric index, and for three entries the
            // valid positions are 1, 2 and 3, not 0 to 2.
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(5)]
            get;
        }
        /// <summary>
        /// Indicates whether the collection uses a cache of TaskInfo objects for the specific package.
        /// </summary>
        /// <value>Boolean</value>
        /// <remarks>Read/write.</remarks>
        [System.Runtime.InteropServices.DispIdAttribute(10)]
        bool UseCache
        {
            // The getter and setter share dispatch ID 10, so late-bound callers reach both through
            // the same ID and only the invoke kind tells them apart. The getter is declared before
            // the setter, and that order fixes their vtable slots, so swapping the two accessors
            // changes which native entry each one calls.
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(10)]
            get;
            // The value is passed only inward and comes back through no out parameter, so reading
            // UseCache after setting it is the way to see what the collection kept.
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(10)]
            [param: System.Runtime.InteropServices.InAttribute()]
            set;
        }


        /// <summary>
        /// Forces the collection of TaskInfo objects to refresh their values from their original sources.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(100)]
        void Refresh();

        /// <summary>
        /// Returns a reference to the parent of the object.
        /// </summary>
        /// <value>Returns a <see cref="T:DTS.IDTSStdObject" /> that represents the parent of the object.</value>
        [System.Runtime.InteropServices.DispIdAttribute(2)]
        DTS.IDTSStdObject Parent
        {
            // The parent comes back as a COM interface wrapped in a runtime callable wrapper, not
            // as a managed copy. Releasing that wrapper releases only this reference, not the
            // parent object's other users.
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(2)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
            get;
        }
    }

    /// <summary>
    /// Contains information related to a specific DTS task. Typically, this object is included in the TaskInfos collection.
    /// </summary>
    [System.Runtime.InteropServices.TypeLibType(((short)(4288)))]
    [System.Runtime.InteropServices.Guid("10030110-EB1C-11CF-AE6E-00AA004A34D5")]
    [System.Runtime.InteropServices.ComImport()]
    public interface TaskInfo : DTS.IDTSStdObject
    {

        /// <summary>
        /// Gets the name of the task.
        /// </summary>
        /// <value>String</value>
        /// <remarks>Read only.</remarks>
        [System.Runtime.InteropServices.DispIdAttribute(9)]
        string Name
        {
            // The name comes back as a BSTR that the marshaler turns into a managed string and
            // then frees. This getter is declared before Description, and that order fixes its
            // vtable slot, even though its dispatch ID of 9 is lower than the 11 that Description
            // uses.
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            [System.Runtime.InteropServices.DispIdAttribute(9)]
            get;
        }
        /// <summary>
        /// Gets the description of the task.
        /// </summary>
        /// <value>String</value>
        /// <remarks>Read only.</remarks>
        [System.Runtime.InteropServices.DispIdAttribute(11)]
        string Description
        {
            // Dispatch IDs in this interface are not contiguous: 9, then 11 through 16, with 2 and
            // 7 used by the shared parent and property members. Each ID has to match the type
            // library, so none of them can be renumbered to close the gaps.
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            [System.Runtime.InteropServices.DispIdAttribute(11)]
            get;
        }
        /// <summary>
        /// Gets a string that contains the ClassID of the task.
        /// </summary>
        /// <value>String</value>
        /// <remarks>Read only.</remarks>
        [System.Runtime.InteropServices.DispIdAttribute(12)]
        string ClassID
        {
            // The class ID comes back as a string, not as a Guid. A caller that needs a Guid has
            // to parse it and handle a string that is not in GUID form.
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            [System.Runtime.InteropServices.DispIdAttribute(12)]
            get;
        }
        /// <summary>
        /// Gets the file name of the implementation file.
        /// </summary>
        /// <value>String</value>
        /// <remarks>Read only.</remarks>
        [System.Runtime.InteropServices.DispIdAttribute(13)]
        string ImplementationFileName
        {
            // The value is a plain BSTR string with no path handling applied by the marshaler. It
            // is returned exactly as the native object reports it.
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            [System.Runtime.InteropServices.DispIdAttribute(13)]
            get;
        }
        /// <summary>
        /// Gets the version of the implementation file.
        /// </summary>
        /// <value>String</value>
        /// <remarks>Read only.</remarks>
        [System.Runtime.InteropServices.DispIdAttribute(14)]
        string ImplementationFileVersionString
        {
            // The version comes back as text, not as a numeric version. Comparing two versions
            // therefore needs parsing, because ordinal string order puts "10" before "9".
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            [System.Runtime.InteropServices.DispIdAttribute(14)]
            get;
        }

        /// <summary>
        /// Returns a reference to the parent of the object.
        /// </summary>
        /// <value>Returns a <see cref="T:DTS.IDTSStdObject" /> that represents the parent of the object.</value>
        [System.Runtime.InteropServices.DispIdAttribute(2)]
        DTS.IDTSStdObject Parent
        {
            // The parent member keeps dispatch ID 2 in every interface of this file. Late-bound
            // code can therefore reach a parent the same way whatever collection or item type it
            // holds.
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(2)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
            get;
        }
        /// <summary>
        /// Gets the collection of properties for this task.
        /// </summary>
        /// <value>Returns a <see cref="T:DTS.Properties" />.</value>
        /// <remarks>Read only.</remarks>
        [System.Runtime.InteropServices.DispIdAttribute(7)]
        DTS.Properties Properties
        {
            // Dispatch ID 7 is used for Properties in each interface that exposes them. The
            // collection returned is a COM object, so reads and writes go to the native task
            // information, not to a snapshot.
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
            [System.Runtime.InteropServices.DispIdAttribute(7)]
            get;
        }

        /// <summary>
        /// Gets the file of the icon associated with the task.
        /// </summary>
        /// <value>String</value>
        /// <remarks>Read only.</remarks>
        [System.Runtime.InteropServices.DispIdAttribute(15)]
        string IconFile
        {
            // The icon file and IconIndex belong together: the index picks an icon inside this
            // file. On its own, neither one identifies an icon.
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            [System.Runtime.InteropServices.DispIdAttribute(15)]
            get;
        }
        /// <summary>
        /// Gets the index of the icon associated with the task.
        /// </summary>
        /// <value>Integer</value>
        /// <remarks>Read only.</remarks>
        [System.Runtime.InteropServices.DispIdAttribute(16)]
        int IconIndex
        {
            // The index is an integer passed back unchanged. This binding applies no range check
            // against the icons in IconFile.
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(16)]
            get;
        }
    }

    /// <summary>
    /// Represents an individual task that has been added to a package.
    /// </summary>
    [System.Runtime.InteropServices.TypeLibType(((short)(4288)))]
    [System.Runtime.InteropServices.Guid("10020906-EB1C-11CF-AE6E-00AA004A34D5")]
    [System.Runtime.InteropServices.ComImport()]
    public interface Task : DTS.IDTSStdObject
    {

        /// <summary>
        /// Executes the task.
        /// </summary>
        /// <param name="pPackage">[in] A reference to the package that is using the task and executes it.</param>
        /// <param name="pPackageEvents">[in] A reference to the object that is receiving the events triggered by the task.</param>
        /// <param name="pPackageLog">[in] A reference to the object that the task notifies when it logs information about its execution.</param>
        /// <param name="pTaskResult">[in, out] One of the <c>DTSTaskExecResult</c> values that indicates the return result from the task.</param>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(100)]
        void Execute([System.Runtime.InteropServices.InAttribute()][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pPackage, [System.Runtime.InteropServices.InAttribute()][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pPackageEvents, [System.Runtime.InteropServices.InAttribute()][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pPackageLog, [System.Runtime.InteropServices.InAttribute()][System.Runtime.InteropServices.OutAttribute()][System.Runtime.InteropServices.ComAliasName("DTS.DTSTaskExecResult")] ref DTS.DTSTaskExecResult pTaskResult);

        /// <summary>
        /// Gets or sets the name of the task.
        /// </summary>
        /// <value>String</value>
        [System.Runtime.InteropServices.DispIdAttribute(9)]
        string Name
        {
            // Name is read and written through dispatch ID 9 in this interface. The getter must
            // stay declared before the setter so the vtable slots keep their order.
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            [System.Runtime.InteropServices.DispIdAttribute(9)]
            get;
            // The managed string is marshaled inward as a newly allocated BSTR for the duration of
            // the call. The native side receives that BSTR and not the managed string object, so
            // later changes to the string have no effect on the task.
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(9)]
            [param: System.Runtime.InteropServices.InAttribute()]
            [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            set;
        }
        /// <summary>
        /// Gets or sets the description of the task.
        /// </summary>
        /// <value>String</value>
        [System.Runtime.InteropServices.DispIdAttribute(10)]
        string Description
        {
            // Description uses dispatch ID 10 here, while TaskInfo.Description uses 11. The IDs
            // are defined per interface and must not be copied from one interface to another.
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            [System.Runtime.InteropServices.DispIdAttribute(10)]
            get;
            // The same inward-only BSTR marshaling as the Name setter applies here, and the setter
            // has to stay after the getter in declaration order.
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(10)]
            [param: System.Runtime.InteropServices.InAttribute()]
            [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            set;
        }
        /// <summary>
        /// Gets the custom task object for the task.
        /// </summary>
        /// <value>Returns the <see cref="T:DTS.CustomTask" />.</value>
        /// <remarks>Read only.</remarks>
        [System.Runtime.InteropServices.DispIdAttribute(11)]
        DTS.CustomTask CustomTask
        {
            // The custom task comes back as an interface wrapped in a runtime callable wrapper.
            // Execute-related state lives in the native object, and this wrapper only references
            // it.
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
            [System.Runtime.InteropServices.DispIdAttribute(11)]
            get;
        }
        /// <summary>
        /// Gets the custom task object identifier for the task.
        /// </summary>
        /// <value>String</value>
        /// <remarks>Read only.</remarks>
        [System.Runtime.InteropServices.DispIdAttribute(12)]
        string CustomTaskID
        {
            // This string identifies the custom task object. Its value is whatever the native task
            // reports, and it cannot be set through this interface.
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            [System.Runtime.InteropServices.DispIdAttribute(12)]
            get;
        }

        /// <summary>
        /// Returns a reference to the parent of the object.
        /// </summary>
        /// <value>Returns a <see cref="T:DTS.IDTSStdObject" /> that represents the parent of the object.</value>
        [System.Runtime.InteropServices.DispIdAttribute(2)]
        DTS.IDTSStdObject Parent
        {
            // The parent returned is typed only as IDTSStdObject. A caller must cast it to the
            // concrete interface it expects, and that cast goes through COM QueryInterface.
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(2)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
            get;
        }
        /// <summary>
        /// Gets the collection of properties for the task.
        /// </summary>
        /// <value>Returns a <see cref="T:DTS.Properties" />.</value>
        [System.Runtime.InteropServices.DispIdAttribute(7)]
        DTS.Properties Properties
        {
            // Dispatch ID 7 matches the other Properties members. The collection is live, so
            // changes made through it apply to this task.
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
            [System.Runtime.InteropServices.DispIdAttribute(7)]
            get;
        }
    }


    /// <summary>
    /// Contains the collection of tasks that belong to a package.
    /// </summary>
    [System.Runtime.InteropServices.TypeLibType(((short)(4288)))]
    [System.Runtime.InteropServices.Guid("10020905-EB1C-11CF-AE6E-00AA004A34D5")]
    [System.Reflection.DefaultMember("Item")]
    [System.Runtime.InteropServices.ComImport()]
    public interface Tasks : DTS.IDTSStdObject, System.Collections.IEnumerable
    {

        /// <summary>
        /// Gets a reference to an item by the index value.
        /// </summary>
        /// <param name="Index">[in] A <see cref="T:System.Object" /> that indicates either the 1-based ordinal position of the item in the collection or a string representing the name of the item.</param>
        /// <returns>DTS.Task</returns>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.InteropServices.DispIdAttribute(0)]
        DTS.Task Item([System.Runtime.InteropServices.InAttribute()][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Index);

        /// <summary>
        /// Gets a new enumerator object that enumerates the collection of objects.
        /// </summary>
        /// <returns>Returns a type that implements <see cref="T:System.Collections.IEnumerator" />.</returns>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler" +
            ", CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f" +
            "11d50a3a")]
        [System.Runtime.InteropServices.TypeLibFunc(((short)(1)))]
        [System.Runtime.InteropServices.DispIdAttribute(-4)]
        System.Collections.IEnumerator GetEnumerator();


        /// <summary>
        /// Gets the number of objects in the collection.
        /// </summary>
        /// <value>Integer</value>
        /// <remarks>Read-only.</remarks>
        [System.Runtime.InteropServices.DispIdAttribute(5)]
        int Count
        {
            // Item, Remove and Insert all take 1-based positions, so valid numeric indexes run
            // from 1 up to this Count. For a collection of four tasks, Remove(4) targets the last
            // one, and Count drops to 3 afterwards.
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(5)]
            get;
        }


        /// <summary>
        /// Adds an existing task to the end of the collection.
        /// </summary>
        /// <param name="Object">[in] The <see cref="T:DTS.Task" /> object that is being added.</param>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(100)]
        void Add([System.Runtime.InteropServices.InAttribute()][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] DTS.Task Object);

        /// <summary>
        /// Removes the object from the collection by the index value.
        /// </summary>
        /// <param name="Index">[in] A <see cref="T:System.Object" /> that indicates either the 1-based ordinal position of the item in the collection or a string representing the name of the item.</param>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(101)]
        void Remove([System.Runtime.InteropServices.InAttribute()][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Index);

        /// <summary>
        /// Inserts a new object at the position that is specified.
        /// </summary>
        /// <param name="Position">[in] A <see cref="T:System.Object" /> that indicates either the 1-based ordinal position of the item in the collection or a string representing the name of the item.</param>
        /// <param name="Object">[in] The <see cref="T:DTS.Task" /> object that is being added.</param>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(102)]
        void Insert([System.Runtime.InteropServices.InAttribute()][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Position, [System.Runtime.InteropServices.InAttribute()][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] DTS.Task Object);

        /// <summary>
        /// Creates a new object.
        /// </summary>
        /// <param name="bstrID">[in] The ID of a TaskInfo object.</param>
        /// <returns>DTS.Task</returns>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.InteropServices.DispIdAttribute(104)]
        DTS.Task New([System.Runtime.InteropServices.InAttribute()][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string bstrID);

        /// <summary>
        /// Returns a reference to the parent of the object.
        /// </summary>
        /// <value>Returns a <see cref="T:DTS.IDTSStdObject" /> that represents the parent of the object.</value>
        [System.Runtime.InteropServices.DispIdAttribute(2)]
        DTS.IDTSStdObject Parent
        {
            // This is the last member of the Tasks interface in vtable order. New members added
            // after it extend the layout, but members added before it shift Parent's slot and
            // break callers.
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(2)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
            get;
        }
    }

    /// <summary>
    /// Represents the object that contains information written to the log about a task.
    /// </summary>
    [System.Runtime.InteropServices.TypeLibType(((short)(4288)))]
    [System.Runtime.InteropServices.Guid("10030910-EB1C-11CF-AE6E-00AA004A34D5")]
    [System.Runtime.InteropServices.ComImport()]
    public interface TaskLogRecord : DTS.IDTSStdObject
    {

        /// <summary>
        /// Gets the sequence ID associated with the log record.
        /// </summary>
        /// <value>Integer</value>
        [System.Runtime.InteropServices.DispIdAttribute(10)]
        int SequenceID
        {
            // This is the sequence ID of the record as the native log reports it. This interface
            // has no setter, so records read through it cannot be renumbered.
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(10)]
            get;
        }
        /// <summary>
        /// Gets the error code of the log record.
        /// </summary>
        /// <value>Integer</value>
        [System.Runtime.InteropServices.DispIdAttribute(11)]
        int ErrorCode
        {
            // The error code is a signed 32-bit integer. Codes with the high bit set, as COM
            // failure codes have, come back as negative numbers.
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(11)]
            get;
        }
        /// <summary>
        /// Gets a description of the log record.
        /// </summary>
        /// <value>String</value>
        [System.Runtime.InteropServices.DispIdAttribute(12)]
        string ErrorDescription
        {
            // The description comes back as a BSTR that is converted to a managed string and then
            // freed.
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            [System.Runtime.InteropServices.DispIdAttribute(12)]
            get;
        }


        /// <summary>
        /// Returns a reference to the parent of the object.
        /// </summary>
        /// <value>Returns a <see cref="T:DTS.IDTSStdObject" /> that represents the parent of the object.</value>
        [System.Runtime.InteropServices.DispIdAttribute(2)]
        DTS.IDTSStdObject Parent
        {
            // The parent member is declared after the three record fields. It keeps the dispatch
            // ID of 2 that every parent member in this file uses.
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(2)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
            get;
        }
        /// <summary>
        /// Gets the collection of additional properties written to the log.
        /// </summary>
        /// <value>Returns a <see cref="T:DTS.Properties" />.</value>
        [System.Runtime.InteropServices.DispIdAttribute(7)]
        DTS.Properties Properties
        {
            // These are the extra properties written with the record, not the properties of the
            // task itself. They are read through the same Properties interface type that tasks
            // use.
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
            [System.Runtime.InteropServices.DispIdAttribute(7)]
            get;
        }
    }

    /// <summary>
    /// Contains the collection of objects that represent the log of the execution of a task.
    /// </summary>
    [System.Runtime.InteropServices.TypeLibType(((short)(4288)))]
    [System.Runtime.InteropServices.Guid("10030901-EB1C-11CF-AE6E-00AA004A34D5")]
    [System.Runtime.InteropServices.ComImport()]
    public interface TaskLogRecords : DTS.IDTSStdObject, System.Collections.IEnumerable
    {

        /// <summary>
        /// Gets the next item in the collection.
        /// </summary>
        /// <returns>Returns a <see cref="T:DTS.TaskLogRecord" />.</returns>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.InteropServices.DispIdAttribute(11)]
        DTS.TaskLogRecord Next();

        /// <summary>
        /// Gets a new enumerator object that enumerates the collection of objects.
        /// </summary>
        /// <returns>Returns a type that implements <see cref="T:System.Collections.IEnumerator" />.</returns>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler" +
            ", CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f" +
            "11d50a3a")]
        [System.Runtime.InteropServices.TypeLibFunc(((short)(1)))]
        [System.Runtime.InteropServices.DispIdAttribute(-4)]
        System.Collections.IEnumerator GetEnumerator();


        /// <summary>
        /// Indicates the end of the collection.
        /// </summary>
        /// <value>Boolean</value>
        [System.Runtime.InteropServices.DispIdAttribute(10)]
        bool EOF
        {
            // EOF is read alongside Next, so a loop checks EOF before each call to Next to know
            // when no further record remains. This interface has no Count and no indexed Item, so
            // records are read only in sequence or through the enumerator.
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(10)]
            get;
        }
    }

    /// <summary>
    /// Represents the collection of DTS Steps objects that run sequentially or in parallel.
    /// </summary>
    [System.Runtime.InteropServices.TypeLibType(((short)(4288)))]
    [System.Runtime.InteropServices.Guid("10020302-EB1C-11CF-AE6E-00AA004A34D5")]
    [System.Reflection.DefaultMember("Item")]
    [System.Runtime.InteropServices.ComImport()]
    public interface Steps : DTS.IDTSStdObject, System.Collections.IEnumerable
    {

        /// <summary>
        /// Gets a reference to an item by the index value.
        /// </summary>
        /// <param name="Index">[in] A <see cref="T:System.Object" /> that indicates either the 1-based ordinal position of the item in the collection or a string representing the name of the item.</param>
        /// <returns>Returns a <see cref="T:DTS.Step" />.</returns>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.InteropServices.DispIdAttribute(0)]
        DTS.Step Item([System.Runtime.InteropServices.InAttribute()][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Index);

        /// <summary>
        /// Gets a new enumerator object that enumerates the collection of objects.
        /// </summary>
        /// <returns>Returns a type that implements <see cref="T:System.Collections.IEnumerator" />.</returns>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler" +
            ", CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f" +
            "11d50a3a")]
        [System.Runtime.InteropServices.TypeLibFunc(((short)(1)))]
        [System.Runtime.InteropServices.DispIdAttribute(-4)]
        System.Collections.IEnumerator GetEnumerator();


        /// <summary>
        /// Gets the number of objects in the collection.
        /// </summary>
        /// <value>Integer</value>
        [System.Runtime.InteropServices.DispIdAttribute(5)]
        int Count
        {
            // Count bounds the 1-based positions that Item, Remove and Insert accept. After Add,
            // the new step sits at position Count.
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(5)]
            get;
        }


        /// <summary>
        /// Adds an existing step to the end of the collection.
        /// </summary>
        /// <param name="Object">[in] The <see cref="T:DTS.Step" /> object that is being added.</param>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(100)]
        void Add([System.Runtime.InteropServices.InAttribute()][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] DTS.Step Object);

        /// <summary>
        /// Removes the object from the collection by the index value.
        /// </summary>
        /// <param name="Index">[in] A <see cref="T:System.Object" /> that indicates either the 1-based ordinal position of the item in the collection or a string representing the name of the item.</param>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(101)]
        void Remove([System.Runtime.InteropServices.InAttribute()][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Index);

        /// <summary>
        /// Inserts a new object at the position that is specified.
        /// </summary>
        /// <param name="Position">[in] A <see cref="T:System.Object" /> that indicates either the 1-based ordinal position of the item in the collection or a string representing the name of the item.</param>
        /// <param name="Object">[in] The <see cref="T:DTS.Step" /> object that is being added.</param>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(102)]
        void Insert([System.Runtime.InteropServices.InAttribute()][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Position, [System.Runtime.InteropServices.InAttribute()][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] DTS.Step Object);

        /// <summary>
        /// Creates a new object.
        /// </summary>
        /// <returns>Returns a <see cref="T:DTS.Step" />.</returns>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.InteropServices.DispIdAttribute(103)]
        DTS.Step New();

        /// <summary>
        /// Returns a reference to the parent of the object.
        /// </summary>
        /// <value>Returns a <see cref="T:DTS.IDTSStdObject" /> that represents the parent of the object.</value>
        [System.Runtime.InteropServices.DispIdAttribute(2)]
        DTS.IDTSStdObject Parent
        {
            // Parent is the final slot of the Steps vtable. Its place after New must be kept for
            // the native layout to line up.
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(2)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
            get;
        }
    }

    /// <summary>
    /// Represents the base interface that every object of the DTS object model implements.
    /// </summary>
    [System.Runtime.InteropServices.TypeLibType(((short)(4288)))]
    [System.Runtime.InteropServices.Guid("10020002-EB1C-11CF-AE6E-00AA004A34D5")]
    [System.Runtime.InteropServices.ComImport()]
    public interface IDTSStdObject
    {
    }

    /// <summary>
    /// Represents a DTS package: its connections, tasks, steps and global variables, loaded from and saved to a storage file or SQL Server.
    /// </summary>
    [System.Runtime.InteropServices.TypeLibType(((short)(4288)))]
    [System.Runtime.InteropServices.Guid("10020105-EB1C-11CF-AE6E-00AA004A34D5")]
    [System.Runtime.InteropServices.CoClass(typeof(DTS.Package2Class))]
    [System.Runtime.InteropServices.ComImport()]
    public interface Package2 : DTS.IDTSStdObject
    {

        /// <summary>
        /// Gets the name of the package.
        /// </summary>
        /// <value>String</value>
        [System.Runtime.InteropServices.DispIdAttribute(9)]
        string Name
        {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            [System.Runtime.InteropServices.DispIdAttribute(9)]
            get;
        }
        /// <summary>
        /// Gets the collection of connections of the package.
        /// </summary>
        /// <value>Returns a <see cref="T:DTS.Connections" />.</value>
        [System.Runtime.InteropServices.DispIdAttribute(1003)]
        DTS.Connections Connections
        {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
            [System.Runtime.InteropServices.DispIdAttribute(1003)]
            get;
        }
        /// <summary>
        /// Gets the collection of properties of the package itself.
        /// </summary>
        /// <value>Returns a <see cref="T:DTS.Properties" />.</value>
        [System.Runtime.InteropServices.DispIdAttribute(7)]
        DTS.Properties Properties
        {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
            [System.Runtime.InteropServices.DispIdAttribute(7)]
            get;
        }
        /// <summary>
        /// Gets the collection of tasks of the package.
        /// </summary>
        /// <value>Returns a <see cref="T:DTS.Tasks" />.</value>
        [System.Runtime.InteropServices.DispIdAttribute(1004)]
        DTS.Tasks Tasks
        {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
            [System.Runtime.InteropServices.DispIdAttribute(1004)]
            get;
        }
        /// <summary>
        /// Gets the collection of global variables of the package.
        /// </summary>
        /// <value>Returns a <see cref="T:DTS.GlobalVariables" />.</value>
        [System.Runtime.InteropServices.DispIdAttribute(1006)]
        DTS.GlobalVariables GlobalVariables
        {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
            [System.Runtime.InteropServices.DispIdAttribute(1006)]
            get;
        }
        /// <summary>
        /// Gets the collection of steps of the package.
        /// </summary>
        /// <value>Returns a <see cref="T:DTS.Steps" />.</value>
        [System.Runtime.InteropServices.DispIdAttribute(1005)]
        DTS.Steps Steps
        {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
            [System.Runtime.InteropServices.DispIdAttribute(1005)]
            get;
        }

        /// <summary>
        /// Loads a package from a storage file.
        /// </summary>
        /// <param name="UNCFile">[in] The file name.</param>
        /// <param name="Password">[in] The owner password of the package, if it has one.</param>
        /// <param name="PackageID">[in] The package ID, or an empty string for any.</param>
        /// <param name="VersionID">[in] The version ID, or an empty string for any.</param>
        /// <param name="Name">[in] The package name, or an empty string for any.</param>
        /// <param name="pVarPersistStgOfHost">[in, out] Storage of the host; not used.</param>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1026)]
        void LoadFromStorageFile([System.Runtime.InteropServices.InAttribute()][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string UNCFile, [System.Runtime.InteropServices.InAttribute()][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string Password, [System.Runtime.InteropServices.InAttribute()][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string PackageID, [System.Runtime.InteropServices.InAttribute()][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string VersionID, [System.Runtime.InteropServices.InAttribute()][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string Name, [System.Runtime.InteropServices.InAttribute()][System.Runtime.InteropServices.OutAttribute()][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object pVarPersistStgOfHost);

        /// <summary>
        /// Loads a package stored in the msdb database of a SQL Server.
        /// </summary>
        /// <param name="ServerName">[in] The server name.</param>
        /// <param name="ServerUserName">[in] The login, or an empty string with a trusted connection.</param>
        /// <param name="ServerPassword">[in] The password of the login.</param>
        /// <param name="Flags">[in] One of the <c>DTSSQLServerStorageFlags</c> values.</param>
        /// <param name="PackagePassword">[in] The owner password of the package, if it has one.</param>
        /// <param name="PackageGuid">[in] The package ID, or an empty string to load by name.</param>
        /// <param name="PackageVersionGuid">[in] The version ID, or an empty string for the latest.</param>
        /// <param name="PackageName">[in] The package name.</param>
        /// <param name="pVarPersistStgOfHost">[in, out] Storage of the host; not used.</param>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1027)]
        void LoadFromSQLServer([System.Runtime.InteropServices.InAttribute()][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string ServerName, [System.Runtime.InteropServices.InAttribute()][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string ServerUserName, [System.Runtime.InteropServices.InAttribute()][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string ServerPassword, [System.Runtime.InteropServices.InAttribute()] DTS.DTSSQLServerStorageFlags Flags, [System.Runtime.InteropServices.InAttribute()][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string PackagePassword, [System.Runtime.InteropServices.InAttribute()][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string PackageGuid, [System.Runtime.InteropServices.InAttribute()][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string PackageVersionGuid, [System.Runtime.InteropServices.InAttribute()][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string PackageName, [System.Runtime.InteropServices.InAttribute()][System.Runtime.InteropServices.OutAttribute()][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object pVarPersistStgOfHost);

        /// <summary>
        /// Saves the package to a storage file.
        /// </summary>
        /// <param name="UNCFile">[in] The file name.</param>
        /// <param name="OwnerPassword">[in] The owner password to give the package.</param>
        /// <param name="OperatorPassword">[in] The operator password to give the package.</param>
        /// <param name="pVarPersistStgOfHost">[in, out] Storage of the host; not used.</param>
        /// <param name="bReusePasswords">[in] True to keep the passwords the package was loaded with.</param>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1028)]
        void SaveToStorageFile([System.Runtime.InteropServices.InAttribute()][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string UNCFile, [System.Runtime.InteropServices.InAttribute()][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string OwnerPassword, [System.Runtime.InteropServices.InAttribute()][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string OperatorPassword, [System.Runtime.InteropServices.InAttribute()][System.Runtime.InteropServices.OutAttribute()][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object pVarPersistStgOfHost, [System.Runtime.InteropServices.InAttribute()] bool bReusePasswords);

        /// <summary>
        /// Saves the package to the msdb database of a SQL Server.
        /// </summary>
        /// <param name="ServerName">[in] The server name.</param>
        /// <param name="ServerUserName">[in] The login, or an empty string with a trusted connection.</param>
        /// <param name="ServerPassword">[in] The password of the login.</param>
        /// <param name="Flags">[in] One of the <c>DTSSQLServerStorageFlags</c> values.</param>
        /// <param name="PackageOwnerPassword">[in] The owner password to give the package.</param>
        /// <param name="PackageOperatorPassword">[in] The operator password to give the package.</param>
        /// <param name="PackageCategoryID">[in] The category ID of the package.</param>
        /// <param name="pVarPersistStgOfHost">[in, out] Storage of the host; not used.</param>
        /// <param name="bReusePasswords">[in] True to keep the passwords the package was loaded with.</param>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1029)]
        void SaveToSQLServer([System.Runtime.InteropServices.InAttribute()][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string ServerName, [System.Runtime.InteropServices.InAttribute()][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string ServerUserName, [System.Runtime.InteropServices.InAttribute()][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string ServerPassword, [System.Runtime.InteropServices.InAttribute()] DTS.DTSSQLServerStorageFlags Flags, [System.Runtime.InteropServices.InAttribute()][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string PackageOwnerPassword, [System.Runtime.InteropServices.InAttribute()][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string PackageOperatorPassword, [System.Runtime.InteropServices.InAttribute()][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string PackageCategoryID, [System.Runtime.InteropServices.InAttribute()][System.Runtime.InteropServices.OutAttribute()][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object pVarPersistStgOfHost, [System.Runtime.InteropServices.InAttribute()] bool bReusePasswords);
    }

    /// <summary>
    /// Contains the connections of a package.
    /// </summary>
    [System.Runtime.InteropServices.TypeLibType(((short)(4288)))]
    [System.Runtime.InteropServices.Guid("10020402-EB1C-11CF-AE6E-00AA004A34D5")]
    [System.Runtime.InteropServices.ComImport()]
    public interface Connections : DTS.IDTSStdObject, System.Collections.IEnumerable
    {

        /// <summary>
        /// Gets a new enumerator object that enumerates the collection of objects.
        /// </summary>
        /// <returns>Returns a type that implements <see cref="T:System.Collections.IEnumerator" />.</returns>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler" +
            ", CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f" +
            "11d50a3a")]
        [System.Runtime.InteropServices.TypeLibFunc(((short)(1)))]
        [System.Runtime.InteropServices.DispIdAttribute(-4)]
        System.Collections.IEnumerator GetEnumerator();
    }

    /// <summary>
    /// Represents a connection of a package to a data source.
    /// </summary>
    [System.Runtime.InteropServices.TypeLibType(((short)(4288)))]
    [System.Runtime.InteropServices.Guid("10020408-EB1C-11CF-AE6E-00AA004A34D5")]
    [System.Runtime.InteropServices.ComImport()]
    public interface Connection2 : DTS.IDTSStdObject
    {

        /// <summary>
        /// Gets the name of the connection.
        /// </summary>
        /// <value>String</value>
        [System.Runtime.InteropServices.DispIdAttribute(9)]
        string Name
        {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            [System.Runtime.InteropServices.DispIdAttribute(9)]
            get;
        }
        /// <summary>
        /// Gets the collection of properties of the connection.
        /// </summary>
        /// <value>Returns a <see cref="T:DTS.Properties" />.</value>
        [System.Runtime.InteropServices.DispIdAttribute(7)]
        DTS.Properties Properties
        {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
            [System.Runtime.InteropServices.DispIdAttribute(7)]
            get;
        }
    }

    /// <summary>
    /// Represents a step of a package: the unit of its workflow that runs a task.
    /// </summary>
    [System.Runtime.InteropServices.TypeLibType(((short)(4288)))]
    [System.Runtime.InteropServices.Guid("10020303-EB1C-11CF-AE6E-00AA004A34D5")]
    [System.Runtime.InteropServices.ComImport()]
    public interface Step : DTS.IDTSStdObject
    {

        /// <summary>
        /// Gets the name of the step.
        /// </summary>
        /// <value>String</value>
        [System.Runtime.InteropServices.DispIdAttribute(9)]
        string Name
        {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            [System.Runtime.InteropServices.DispIdAttribute(9)]
            get;
        }
        /// <summary>
        /// Gets the collection of properties of the step.
        /// </summary>
        /// <value>Returns a <see cref="T:DTS.Properties" />.</value>
        [System.Runtime.InteropServices.DispIdAttribute(7)]
        DTS.Properties Properties
        {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
            [System.Runtime.InteropServices.DispIdAttribute(7)]
            get;
        }
    }

    /// <summary>
    /// Contains the global variables of a package.
    /// </summary>
    [System.Runtime.InteropServices.TypeLibType(((short)(4288)))]
    [System.Runtime.InteropServices.Guid("10020802-EB1C-11CF-AE6E-00AA004A34D5")]
    [System.Runtime.InteropServices.ComImport()]
    public interface GlobalVariables : DTS.IDTSStdObject, System.Collections.IEnumerable
    {

        /// <summary>
        /// Gets a new enumerator object that enumerates the collection of objects.
        /// </summary>
        /// <returns>Returns a type that implements <see cref="T:System.Collections.IEnumerator" />.</returns>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler" +
            ", CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f" +
            "11d50a3a")]
        [System.Runtime.InteropServices.TypeLibFunc(((short)(1)))]
        [System.Runtime.InteropServices.DispIdAttribute(-4)]
        System.Collections.IEnumerator GetEnumerator();
    }

    /// <summary>
    /// Represents a global variable of a package.
    /// </summary>
    [System.Runtime.InteropServices.TypeLibType(((short)(4288)))]
    [System.Runtime.InteropServices.Guid("10020803-EB1C-11CF-AE6E-00AA004A34D5")]
    [System.Runtime.InteropServices.ComImport()]
    public interface GlobalVariable : DTS.IDTSStdObject
    {

        /// <summary>
        /// Gets the name of the global variable.
        /// </summary>
        /// <value>String</value>
        [System.Runtime.InteropServices.DispIdAttribute(9)]
        string Name
        {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            [System.Runtime.InteropServices.DispIdAttribute(9)]
            get;
        }
        /// <summary>
        /// Gets the collection of properties of the global variable.
        /// </summary>
        /// <value>Returns a <see cref="T:DTS.Properties" />.</value>
        [System.Runtime.InteropServices.DispIdAttribute(7)]
        DTS.Properties Properties
        {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
            [System.Runtime.InteropServices.DispIdAttribute(7)]
            get;
        }
    }

    /// <summary>
    /// Contains the properties of an object.
    /// </summary>
    [System.Runtime.InteropServices.TypeLibType(((short)(4288)))]
    [System.Runtime.InteropServices.Guid("10020602-EB1C-11CF-AE6E-00AA004A34D5")]
    [System.Reflection.DefaultMember("Item")]
    [System.Runtime.InteropServices.ComImport()]
    public interface Properties : DTS.IDTSStdObject, System.Collections.IEnumerable
    {

        /// <summary>
        /// Gets a reference to an item by the index value.
        /// </summary>
        /// <param name="Index">[in] A <see cref="T:System.Object" /> that indicates either the 1-based ordinal position of the item in the collection or a string representing the name of the item.</param>
        /// <returns>Returns a <see cref="T:DTS.Property" />.</returns>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.InteropServices.DispIdAttribute(0)]
        DTS.Property Item([System.Runtime.InteropServices.InAttribute()][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Index);

        /// <summary>
        /// Gets a new enumerator object that enumerates the collection of objects.
        /// </summary>
        /// <returns>Returns a type that implements <see cref="T:System.Collections.IEnumerator" />.</returns>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler" +
            ", CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f" +
            "11d50a3a")]
        [System.Runtime.InteropServices.TypeLibFunc(((short)(1)))]
        [System.Runtime.InteropServices.DispIdAttribute(-4)]
        System.Collections.IEnumerator GetEnumerator();

        /// <summary>
        /// Gets the number of objects in the collection.
        /// </summary>
        /// <value>Integer</value>
        [System.Runtime.InteropServices.DispIdAttribute(5)]
        int Count
        {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(5)]
            get;
        }
    }

    /// <summary>
    /// Represents one property of an object. A plain property lists its own attributes (Value, Name, Type, Get and Set) in
    /// <see cref="P:DTS.Property.Properties" />; a property that holds nested properties lists those instead.
    /// </summary>
    [System.Runtime.InteropServices.TypeLibType(((short)(4288)))]
    [System.Runtime.InteropServices.Guid("10020603-EB1C-11CF-AE6E-00AA004A34D5")]
    [System.Runtime.InteropServices.ComImport()]
    public interface Property : DTS.IDTSStdObject
    {

        /// <summary>
        /// Gets the value of the property.
        /// </summary>
        /// <value>Object</value>
        [System.Runtime.InteropServices.DispIdAttribute(0)]
        object Value
        {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)]
            [System.Runtime.InteropServices.DispIdAttribute(0)]
            get;
        }
        /// <summary>
        /// Gets the name of the property.
        /// </summary>
        /// <value>String</value>
        [System.Runtime.InteropServices.DispIdAttribute(9)]
        string Name
        {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            [System.Runtime.InteropServices.DispIdAttribute(9)]
            get;
        }
        /// <summary>
        /// Gets the properties of the property: its nested properties, or else its own attributes.
        /// </summary>
        /// <value>Returns a <see cref="T:DTS.Properties" />.</value>
        [System.Runtime.InteropServices.DispIdAttribute(7)]
        DTS.Properties Properties
        {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
            [System.Runtime.InteropServices.DispIdAttribute(7)]
            get;
        }
    }

    /// <summary>
    /// Represents the object that carries out the work of a task.
    /// </summary>
    [System.Runtime.InteropServices.TypeLibType(((short)(4288)))]
    [System.Runtime.InteropServices.Guid("10020907-EB1C-11CF-AE6E-00AA004A34D5")]
    [System.Runtime.InteropServices.ComImport()]
    public interface CustomTask : DTS.IDTSStdObject
    {
    }

    /// <summary>
    /// Specifies the result of the execution of a task.
    /// </summary>
    public enum DTSTaskExecResult
    {
        /// <summary>The task succeeded.</summary>
        DTSTaskExecResult_Success = 0,
        /// <summary>The task failed.</summary>
        DTSTaskExecResult_Failure = 1,
        /// <summary>The step of the task is to run again.</summary>
        DTSTaskExecResult_RetryStep = 2,
    }

    /// <summary>
    /// Specifies how a package connects to SQL Server to load or save it.
    /// </summary>
    public enum DTSSQLServerStorageFlags
    {
        /// <summary>SQL Server authentication with the given login and password.</summary>
        DTSSQLStgFlag_Default = 0,
        /// <summary>Windows authentication.</summary>
        DTSSQLStgFlag_UseTrustedConnection = 256,
    }
}
