// Stand-in for the Windows Firewall COM library (namespace NetFwTypeLib, interop assembly
// Interop.NetFwTypeLib; the COM classes "HNetCfg.FwPolicy2" and "HNetCfg.FWRule"). There is no Windows
// firewall here, so this is a plain stand-in: the interfaces and enum the program calls
// (INetFwPolicy2.Rules, INetFwRules enumeration and Add, INetFwRule2 Name/Action/Profiles/Protocol/
// LocalPorts/Enabled/InterfaceTypes, NET_FW_ACTION_) and two classes under the same ProgIds whose
// policy keeps its rules for the life of the process.
using System.Collections;
using System.Collections.Generic;
using System.Runtime.InteropServices;

namespace NetFwTypeLib
{
    public enum NET_FW_ACTION_
    {
        NET_FW_ACTION_BLOCK = 0,
        NET_FW_ACTION_ALLOW = 1,
    }

    public interface INetFwRule
    {
        string Name { get; set; }
        NET_FW_ACTION_ Action { get; set; }
        int Profiles { get; set; }
        int Protocol { get; set; }
        string LocalPorts { get; set; }
        bool Enabled { get; set; }
        string InterfaceTypes { get; set; }
    }

    public interface INetFwRule2 : INetFwRule
    {
    }

    public interface INetFwRules : IEnumerable
    {
        void Add(INetFwRule rule);
    }

    public interface INetFwPolicy2
    {
        INetFwRules Rules { get; }
    }

    [ProgId("HNetCfg.FWRule")]
    public class NetFwRule : INetFwRule2
    {
        public string Name { get; set; }
        public NET_FW_ACTION_ Action { get; set; }
        public int Profiles { get; set; }
        public int Protocol { get; set; }
        public string LocalPorts { get; set; }
        public bool Enabled { get; set; }
        public string InterfaceTypes { get; set; }
    }

    [ProgId("HNetCfg.FwPolicy2")]
    public class NetFwPolicy2 : INetFwPolicy2
    {
        static readonly RuleList rules = new RuleList();

        public INetFwRules Rules { get { return rules; } }

        class RuleList : INetFwRules
        {
            readonly List<INetFwRule> items = new List<INetFwRule>();

            public void Add(INetFwRule rule) { lock (items) items.Add(rule); }

            public IEnumerator GetEnumerator() { lock (items) return items.ToArray().GetEnumerator(); }
        }
    }
}
