using System.Collections.Generic;
using System.Linq;

using System.Data;
using System.Xml.Serialization;

namespace tscore
{
    /// <summary>
    /// defines a work code for client software
    /// </summary>
    public interface IWorkCode
    { 
        TS_Record Record { get; set; }

        bool AuthorizedUse { get; set; }
        
        //gets or set the description of the workcode
        string Desc { get; set; }

        //gets if the workcode is saved on the database
        bool ExistsInDB { get; }

        //list of functions associated with this workcode
        List<IWorkCode_Function> Functions { get; }

        //gets whether this workcode has been executed
        bool HasExecuted { get; set; }

        //gets the hooks associated with this workcode
        List<WorkCodeHooks> Hooks { get; }

        //gets or set whether this workcode modifications need save on the database
        bool IsModified { get; set; }

        //gets or set the wirkcode definition
        string Number { get; set; }

        //gets the full output string with the title and number for display on the applications
        string OutputFullTitle { get; }

        //gets the output string with the title..
        string OutputTitle { get; }

        //gets or set the title of the workCode
        string Title { get; set; }

        bool ValidForService { get; set; }

        //gets or set whether the workcode generates a user msg
        bool WriteMessages { get; set; }

        event System.ComponentModel.PropertyChangedEventHandler PropertyChanged;

        void AddFunction(IWorkCode_Function func);

        //refresh the workcode from the database data
        void RefreshFromDR(DataRow Dr);

        void RemoveFunction(IWorkCode_Function func);

        IWorkCode Clone(ref TS_Record NewParent);

    }
    public interface IWorkCode_Function
    {
        int ID { get; set; }


        int DelegateID { get; set; }
        int Order { get; set; }

        string Title { get; set; }

        event System.ComponentModel.PropertyChangedEventHandler PropertyChanged;

        IWorkCode_Function Clone(IWorkCode Pe);

        WorkCodeHooks hook { get; set; }

    }
}
