// Stands in for what AutoCAD's and SolidWorks' automation objects share: Visible, the add-in objects
// loaded into the program by ProgId, and the program's end, after which their members throw, as calls
// into an ended COM server do.
using System;
using System.Collections.Generic;

namespace CadStandIn
{
    public abstract class CadProgram
    {
        private bool m_ended;
        private bool m_visible;

        /// <summary>The add-in objects loaded into this program, by ProgId.</summary>
        public readonly Dictionary<string, CESupport> AddIns = new Dictionary<string, CESupport>();

        public bool Visible
        {
            get { Check(); return m_visible; }
            set { Check(); m_visible = value; }
        }

        /// <summary>Loads the add-in object of the ProgId once; later calls give the same object.</summary>
        protected CESupport AddIn(string progId)
        {
            Check();
            CESupport addIn;
            if (!AddIns.TryGetValue(progId, out addIn))
            {
                addIn = new CESupport(progId);
                AddIns.Add(progId, addIn);
            }
            return addIn;
        }

        protected void End()
        {
            m_ended = true;
            foreach (CESupport addIn in AddIns.Values)
                addIn.Disconnect();
        }

        protected void Check()
        {
            if (m_ended)
                throw new InvalidOperationException("The CAD program has ended.");
        }
    }
}
