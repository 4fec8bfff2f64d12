/*
 * Implements IUMXClient and IClient on top of ClientBase, but every IUMXClient member here throws
 * NotSupportedException with the same message, whatever its arguments. The only working code is
 * the constructor, which sets five inherited flags on each new instance. Callers using this class
 * through IUMXClient must expect that exception from every call in that interface.
 */
using System;
using System.Collections.Concurrent;
using System.Drawing;
using System.ServiceModel;
using System.ServiceModel.Channels;
using AlraTo.Client.Cmi.Exceptions;
using AlraTo.Client.Entities;
using AlraTo.Client.Logging;
using AlraTo.Client.Operators;
using AlraTo.Client.Packets;
using AlraTo.Client.Properties;
using Environment = System.Environment;

namespace AlraTo.Client
{
    /// <summary>
    /// Being sealed, this class cannot be subclassed, so no derived type can supply working
    /// versions of these members on it.
    /// </summary>
    public sealed class UMXClient : ClientBase, IUMXClient, IClient
    {
        #region Constructor

        /// <summary>
        /// These defaults are applied once per instance, before the caller gets the object.
        /// RawData, ImageData and both sub-2 modes start as true, and VerticalFlip starts as false.
        /// </summary>
        public UMXClient()
        {
            RawData = true;
            ImageData = true;
            VerticalFlip = false;
            YUVSub2Mode = true;
            FaceYUVSub2Mode = true;
        }

        #endregion

        #region IUMXClient Members Sets

        public int InitDispatcher(int numOfProc, int numOfUsers, IrisAlgoType type = IrisAlgoType.CMID_IRIS_DT, IrisImageFormat format = IrisImageFormat.CMID_IRIS_BMP_FORMAT)
        {
            // The default arguments type and format are still bound at the call site, but they
            // have no effect because the body throws immediately.
            throw new NotSupportedException("Not supported in Native C #");
        }

        public int CreateFeature(byte[] bytes, int imgHeight, int imgWidth, out byte[] featData, out int featSize)
        {
            // The out parameters featData and featSize need no assignment, because the method
            // never returns normally and C# only requires them on normal return paths.
            throw new NotSupportedException("Not supported in Native C #");
        }

        public int CreateFeatureEncrypt(byte[] bytes, int imgHeight, int imgWidth, out byte[] featData, out int featSize)
        {
            throw new NotSupportedException("Not supported in Native C #");
        }

        public int InsertFeature(string uuid, byte[] leftFeature, int leftFeatSize, byte[] rightFeature, int rightFeatSize)
        {
            throw new NotSupportedException("Not supported in Native C #");
        }

        public int InsertFeatureEncrypted(string uuid, byte[] leftFeature, int leftFeatSize, byte[] rightFeature, int rightFeatSize, bool init)
        {
            throw new NotSupportedException("Not supported in Native C #");
        }

        /// <summary>
        /// Set score.
        /// </summary>
        public int SetScore(string score)
        {
            // The score string is not parsed or stored; the call always ends in this exception.
            throw new NotSupportedException("Not supported in Native C #");
        }


        /// <summary>
        /// Identify feature to database
        /// </summary>
        /// <param name="feature">Feature values</param>
        /// <param name="featSize">Size of features</param>
        /// <param name="farscore">Current FAR score</param>
        /// <param name="irisType">LeftIris or RightIris.</param>
        public int Identify(byte[] feature, int featSize, string farscore, IrisWhichType irisType, out string uuid, out float score, string smkey, int timeout = 1000)
        {
            // The timeout default of 1000 and the out values uuid and score are never used, since
            // the body throws before any work.
            throw new NotSupportedException("Not supported in Native C #");
        }

        public int IdentifyEncrypted(byte[] feature, int featSize, string farscore, IrisWhichType irisType, out string uuid, out float score, string smkey, int timeout = 1000)
        {
            throw new NotSupportedException("Not supported in Native C #");
        }

        public int Identify_Async(long seqNo, byte[] leftFeature, int leftFeatSize, byte[] rightFeature, int rightFeatSize, string echoText, string smkey)
        {
            // Neither seqNo nor echoText is recorded, so no asynchronous result can follow this
            // call.
            throw new NotSupportedException("Not supported in Native C #");
        }

        public int IdentifyEncrypted_Async(int seqNo, byte[] leftFeature, int leftFeatSize, byte[] rightFeature, int rightFeatSize, string echoText, string smkey)
        {
            throw new NotSupportedException("Not supported in Native C #");
        }

        public int Verify(byte[] src_feature, int src_feature_size, byte[] dst_feature, int dst_feature_size, string far_score, out float ret_score, string smkey)
        {
            throw new NotSupportedException("Not supported in Native C #");
        }

        public int VerifyEncrypted(byte[] src_feature, int src_feature_size, byte[] dst_feature, int dst_feature_size, string far_score, out float ret_score, string smkey)
        {
            throw new NotSupportedException("Not supported in Native C #");
        }

        public int DeleteAllFeature()
        {
            throw new NotSupportedException("Not supported in Native C #");
        }

        public int DeleteFeature(string uuid)
        {
            // No feature is removed, whatever uuid is given; the same holds for DeleteAllFeature
            // above.
            throw new NotSupportedException("Not supported in Native C #");
        }

        public int DestroyDispatcher()
        {
            throw new NotSupportedException("Not supported in Native C #");
        }

        public int DebugLevel(int level)
        {
            // The level argument is ignored, so no debug level can be set through this class.
            throw new NotSupportedException("Not supported in Native C #");
        }

        #endregion
    }
}
