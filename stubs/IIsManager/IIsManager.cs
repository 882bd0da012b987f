// Stands in for the IIS administration API that the installer calls: an in-process metabase that
// starts with one web site, "Default Web Site", and keeps what is added to it while the process runs.
using System;
using System.Collections.Generic;

namespace IIsManager
{
    /// <summary>
    /// Sites and application pools live in static lists, so every IIsService in the process shares
    /// them. Nothing added ever reaches IIS or outlives the process.
    /// </summary>
    [Flags]
    public enum AccessPermissionFlags
    {
        AccessRead = 1,
        AccessWrite = 2,
        AccessExecute = 4,
        AccessScript = 512
    }

    [Flags]
    public enum AuthenticationFlags
    {
        AuthNTLM = 4
    }

    public class IIsService
    {
        static readonly List<IIsSite> sites = new List<IIsSite> { new IIsSite("Default Web Site") };
        static readonly List<IIsApplicationPool> applicationPools = new List<IIsApplicationPool>();

        public List<IIsSite> Sites
        {
            get { return sites; }
        }

        public List<IIsApplicationPool> ApplicationPools
        {
            get { return applicationPools; }
        }

        public IIsApplicationPool AddAppPool(string Id)
        {
            IIsApplicationPool applicationPool = new IIsApplicationPool(Id);
            applicationPools.Add(applicationPool);
            return applicationPool;
        }
    }

    public class IIsSite
    {
        public IIsSite(string Description)
        {
            this.Description = Description;
            VirtualDirectories = new List<IIsVirtualDirectory>();
        }

        public string Description { get; private set; }

        public List<IIsVirtualDirectory> VirtualDirectories { get; private set; }

        public IIsVirtualDirectory AddVirtualDirectory(string Name, string Path)
        {
            IIsVirtualDirectory virtualDirectory = new IIsVirtualDirectory(Name, Path);
            VirtualDirectories.Add(virtualDirectory);
            return virtualDirectory;
        }
    }

    public class IIsApplicationPool
    {
        public IIsApplicationPool(string Id)
        {
            this.Id = Id;
        }

        public string Id { get; private set; }
    }

    public class IIsVirtualDirectory
    {
        public IIsVirtualDirectory(string Name, string Path)
        {
            this.Name = Name;
            this.Path = Path;
        }

        public string Name { get; private set; }

        /// <summary>
        /// The physical folder the virtual directory serves.
        /// </summary>
        public string Path { get; private set; }

        public AccessPermissionFlags AccessPermissions { get; set; }

        public AuthenticationFlags AuthenticationMethods { get; set; }
    }
}
