using System;
using System.Data;
using MySql.Data.MySqlClient;
using ToolKit;

namespace tscore
{
    /// <summary>
    /// One biometric enrolment of a user as kept in ts_users_bio: a fingerprint, face or iris of
    /// bioType at bioIndex (finger number, face slot, eye). The meaning of the data fields goes by
    /// SDK: sData1 the template text, nData1 its length, nData2 a flag (ZK); for iris sData2 holds
    /// the image. A user has at most one row per (idUser, bioType, bioIndex).
    /// </summary>
    public class bioInfo
    {
        /// <summary>ts_users_bio.id, 0 while not saved.</summary>
        public int idBio;
        public int idUser;
        public bioType bioType;
        public int bioIndex;
        public int nData1;
        public int nData2;
        public string sData1;
        public string sData2;

        public bioInfo()
        {
            idBio = 0;
            idUser = 0;
            bioType = bioType.undefined;
            bioIndex = 0;
            nData1 = 0;
            nData2 = 0;
            sData1 = "";
            sData2 = "";
        }

        /// <summary>From a ts_users_bio row.</summary>
        public bioInfo(DataRow dr) : this()
        {
            idBio = dr["id"].ToInt();
            idUser = dr["idUser"].ToInt();
            bioType = (bioType)dr["bioType"].ToInt();
            bioIndex = dr["bioIndex"].ToInt();
            nData1 = dr["nData1"].ToInt();
            nData2 = dr["nData2"].ToInt();
            sData1 = common.IsDBNullOrNothing(dr["sData1"]) ? "" : dr["sData1"].ToString();
            sData2 = common.IsDBNullOrNothing(dr["sData2"]) ? "" : dr["sData2"].ToString();
        }

        /// <summary>Name of the kind of enrolment, as the users form lists it.</summary>
        public string WriteBioType
        {
            get
            {
                switch (bioType)
                {
                    case bioType.ZK_FP:
                    case bioType.AV_FP:
                    case bioType.AVCOM_FP:
                        return "Impronta digitale";
                    case bioType.ZK_Face:
                    case bioType.CMI_Face:
                        return "Volto";
                    case bioType.CMI_Iris:
                        return bioIndex == 1 ? "Iride sinistra" : bioIndex == 2 ? "Iride destra" : "Iride";
                    default:
                        return "Sconosciuto";
                }
            }
        }

        /// <summary>Index of the icon in the program's bio image list, which follows the bioType values.</summary>
        public int ImgIndex
        {
            get { return Enum.IsDefined(typeof(bioType), bioType) ? (int)bioType : 0; }
        }

        public bool Save()
        {
            using (MySqlConnection cn = mysql.NewCN())
                return Save(cn);
        }

        /// <summary>
        /// Writes the enrolment: the row of the same user, type and index is overwritten, otherwise
        /// a new row is added and idBio set. False when idUser is not set or the write fails.
        /// </summary>
        public bool Save(MySqlConnection cn)
        {
            if (idUser <= 0)
                return false;

            if (idBio <= 0)
            {
                object id = mysql.Scalar(cn, "SELECT id FROM ts_users_bio WHERE idUser = @idUser AND bioType = @bioType AND bioIndex = @bioIndex LIMIT 1",
                    idUser, (int)bioType, bioIndex);
                idBio = id == null ? 0 : id.ToInt();
            }

            if (idBio > 0)
                return mysql.Execute(cn, "UPDATE ts_users_bio SET idUser = @idUser, bioType = @bioType, bioIndex = @bioIndex, sData1 = @sData1, sData2 = @sData2, nData1 = @nData1, nData2 = @nData2 WHERE id = @id",
                    idUser, (int)bioType, bioIndex, sData1 ?? "", sData2 ?? "", nData1, nData2, idBio);

            int new_id = mysql.Execute_ReturnInsert(cn, "INSERT INTO ts_users_bio (idUser, bioType, bioIndex, sData1, sData2, nData1, nData2) VALUES (@idUser, @bioType, @bioIndex, @sData1, @sData2, @nData1, @nData2)",
                idUser, (int)bioType, bioIndex, sData1 ?? "", sData2 ?? "", nData1, nData2);
            if (new_id > 0)
                idBio = new_id;
            return new_id > 0;
        }
    }
}
