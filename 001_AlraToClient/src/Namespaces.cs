// Namespaces the files import that hold no types of their own.
namespace AlraTo.API { }
namespace AlraTo.Client.Utils { }
namespace AlraTo.Client.Utils.Exceptions { }
namespace AlraTo.Client.Entities.BLO { }
namespace AlraTo.Client.Entities.Access { }
namespace AlraTo.Client.Exceptions { }
namespace AlraTo.Client.Logging { }
namespace AlraTo.Client.Properties { }
namespace AlraTo.Client.Cmi.Exceptions { }
namespace AlraTo.Client.Lib_Operators { }
