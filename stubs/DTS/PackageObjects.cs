// Stand-in for the DTS package runtime (there is no COM here): the objects of a package -
// connections, tasks, steps, global variables, their properties - and their collections, as
// managed classes behind the interfaces of DTS/src/DTS.cs.
using System;
using System.Collections;
using System.Collections.Generic;

namespace DTS
{
    /// <summary>A collection with 1-based positions; Item and Remove also take an item's name.</summary>
    internal class DtsList<T> : IEnumerable where T : class
    {
        internal readonly List<T> List = new List<T>();
        private readonly Func<T, string> nameOf;

        internal DtsList(IDTSStdObject parent, Func<T, string> nameOf)
        {
            Parent = parent;
            this.nameOf = nameOf;
        }

        public IDTSStdObject Parent { get; private set; }
        public int Count { get { return List.Count; } }
        public IEnumerator GetEnumerator() { return List.GetEnumerator(); }
        public T Item(object Index) { return List[Position(Index)]; }
        public void Add(T Object) { List.Add(Object); }
        public void Remove(object Index) { List.RemoveAt(Position(Index)); }
        public void Insert(object Position, T Object) { List.Insert(this.Position(Position), Object); }

        internal T Find(string name)
        {
            return List.Find(x => string.Equals(nameOf(x), name, StringComparison.OrdinalIgnoreCase));
        }

        private int Position(object index)
        {
            string name = index as string;
            int i = name != null ? List.IndexOf(Find(name)) : Convert.ToInt32(index) - 1;
            if (i < 0 || i >= List.Count) throw new ArgumentException("The collection has no item " + index + ".");
            return i;
        }
    }

    internal class PropertyList : DtsList<Property>, Properties
    {
        internal PropertyList(IDTSStdObject parent) : base(parent, p => p.Name) { }
    }

    internal class ConnectionList : DtsList<Connection2>, Connections
    {
        internal ConnectionList(IDTSStdObject parent) : base(parent, c => c.Name) { }
    }

    internal class GlobalVariableList : DtsList<GlobalVariable>, GlobalVariables
    {
        internal GlobalVariableList(IDTSStdObject parent) : base(parent, g => g.Name) { }
    }

    internal class TaskList : DtsList<Task>, Tasks
    {
        internal TaskList(IDTSStdObject parent) : base(parent, t => t.Name) { }

        /// <summary>A new task, not yet in the collection; bstrID becomes its CustomTaskID.</summary>
        public Task New(string bstrID)
        {
            // Only bstrID is recorded; DTS also creates the custom task of that class along with
            // the new task.
            var task = new TaskObject(this, "");
            task.Set("CustomTaskID", bstrID);
            return task;
        }
    }

    internal class StepList : DtsList<Step>, Steps
    {
        internal StepList(IDTSStdObject parent) : base(parent, s => s.Name) { }

        public Step New() { return new StepObject(this, ""); }
    }

    /// <summary>
    /// A property. One with nested properties returns them as its Properties; a plain one returns
    /// its own attributes Value, Name, Type, Get and Set, which have no properties of their own.
    /// </summary>
    internal class PropertyObject : Property
    {
        internal string name;
        internal object value;
        internal PropertyList Nested;

        internal PropertyObject(string name, object value)
        {
            this.name = name;
            this.value = value;
        }

        public string Name { get { return name; } }
        public object Value { get { return value; } }

        public Properties Properties
        {
            get
            {
                if (Nested != null) return Nested;
                var own = new PropertyList(this);
                own.Add(Attribute("Value", value));
                own.Add(Attribute("Name", name));
                own.Add(Attribute("Type", 8));   // values are text (VT_BSTR)
                own.Add(Attribute("Get", true));
                own.Add(Attribute("Set", true));
                return own;
            }
        }

        private PropertyObject Attribute(string attributeName, object attributeValue)
        {
            var attribute = new PropertyObject(attributeName, attributeValue);
            attribute.Nested = new PropertyList(attribute);
            return attribute;
        }
    }

    /// <summary>An object of a package; its name is its property Name.</summary>
    internal class PackageObject : IDTSStdObject
    {
        internal readonly PropertyList Props;

        internal PackageObject(IDTSStdObject parent, string name)
        {
            Parent = parent;
            Props = new PropertyList(this);
            Set("Name", name);
        }

        public IDTSStdObject Parent { get; private set; }
        public Properties Properties { get { return Props; } }
        public string Name { get { return Text("Name"); } set { Set("Name", value); } }

        internal string Text(string name)
        {
            var p = Props.Find(name);
            return p == null ? "" : Convert.ToString(p.Value);
        }

        internal void Set(string name, string value)
        {
            var p = (PropertyObject)Props.Find(name);
            if (p == null) Props.Add(new PropertyObject(name, value));
            else p.value = value;
        }
    }

    internal class ConnectionObject : PackageObject, Connection2
    {
        internal ConnectionObject(IDTSStdObject parent, string name) : base(parent, name) { }
    }

    internal class StepObject : PackageObject, Step
    {
        internal StepObject(IDTSStdObject parent, string name) : base(parent, name) { }
    }

    internal class GlobalVariableObject : PackageObject, GlobalVariable
    {
        internal GlobalVariableObject(IDTSStdObject parent, string name) : base(parent, name) { }
    }

    internal class TaskObject : PackageObject, Task
    {
        internal TaskObject(IDTSStdObject parent, string name) : base(parent, name) { }

        public string Description { get { return Text("Description"); } set { Set("Description", value); } }
        public string CustomTaskID { get { return Text("CustomTaskID"); } }

        public CustomTask CustomTask
        {
            // DTS returns the task's custom task object here, which holds the settings specific to
            // that kind of task; this stub always throws.
            get { throw new NotSupportedException("This stand-in holds a task's properties, not its custom task."); }
        }

        public void Execute(object pPackage, object pPackageEvents, object pPackageLog, ref DTSTaskExecResult pTaskResult)
        {
            // DTS runs the task and reports the outcome in pTaskResult; this stub always throws,
            // so pTaskResult is never set.
            throw new NotSupportedException("This stand-in searches and stores packages; it does not run them.");
        }
    }
}
