/*
 * Static helpers that convert between UTF-8 strings, zero-padded fixed buffers, unmanaged memory,
 * marshalled structures and System.Drawing images. GetByteFromBase64 decodes base64 image data and
 * can run two steps in place through ref parameters. CheckYUVSub2AndGenerateBmp passes a BMP
 * through or turns a trailer-marked YUV payload into a 24-bit BMP via RotateLeftYUVSub2toBMP24_PC.
 * VerticalFlip then reverses the row order. Either step rejects input by setting the array to
 * null, and later steps treat null as no image.
 */
using System;
using System.Linq;
using System.Text;
using System.IO;
using System.Runtime.InteropServices;
using System.Drawing;

namespace AlraTo.Client
{
    class UMXUtil
    {
        // Extract string from buffer
        internal static String GetString(byte[] buff)
        {
            int targetByteLength = buff.Length;

            // Text ends at the first zero byte. In a 128-byte buffer whose first zero is at index
            // 5, only bytes 0 to 4 are decoded, and a buffer with no zero is decoded in full.
            int findNullTerminateIndex = Array.IndexOf(buff, (byte)0, 0);
            if (findNullTerminateIndex >= 0)
            {
                targetByteLength = findNullTerminateIndex;
            }

            return Encoding.UTF8.GetString(buff, 0, targetByteLength);
        }

        /// <summary>
        /// Null gives null. Bytes that are not a recognised image format make Image.FromStream
        /// throw ArgumentException.
        /// </summary>
        internal static System.Drawing.Image GetImage(byte[] arr)
        {
            if(arr == null)
            {
                return null;
            }
            // Image.FromStream needs the stream to stay open for the image's lifetime, so it is
            // not disposed here; the returned image belongs to the caller.
            return Image.FromStream(new MemoryStream(arr));
        }

        /// <summary>
        /// Null or empty text gives null, and malformed base64 throws FormatException. The stream
        /// is left open for the same reason as in the byte overload.
        /// </summary>
        internal static System.Drawing.Image GetImage(String base64)
        {
            if (String.IsNullOrEmpty(base64))
            {
                return null;
            }

            byte[] byteEncoded = Convert.FromBase64String(base64);
            return Image.FromStream(new MemoryStream(byteEncoded));
        }

        // Convert String to byte array
        internal static byte[] GetByte(String str)
        {
            // Returns plain UTF-8 bytes with no terminating zero.
            return Encoding.UTF8.GetBytes(str);
        }

        internal static byte[] GetByte(IntPtr ptr, int len)
        {
            byte[] arr = new byte[len];
            if (len == 0)
            {
                return arr;
            }
            Marshal.Copy(ptr, arr, 0, len);
            return arr;
        }

        internal static byte[] GetByte(String str, int size)
        {
            // The new array is all zeros, so shorter text leaves zero padding where GetString will
            // stop.
            byte[] arr = new byte[size];
            if (String.IsNullOrEmpty(str))
            {
                return arr;
            }
            // If the encoded text is longer than size, GetBytes throws ArgumentException. If it
            // fills size exactly, no zero byte remains and GetString reads the whole buffer.
            Encoding.UTF8.GetBytes(str, 0, str.Length, arr, 0);
            return arr;
        }

        /// <summary>
        /// Conversion runs before the flip because VerticalFlip reads BMP header fields, and a YUV
        /// payload only has them at its start after conversion. If either step nulls the array,
        /// null is returned.
        /// </summary>
        internal static byte[] GetByteFromBase64(String base64, bool checkYUVSub2 = false, bool verticalFilip = false)
        {
            if (String.IsNullOrEmpty(base64))
            {
                return null;
            }

            byte[] arr = Convert.FromBase64String(base64);

            if (checkYUVSub2)
            {
                CheckYUVSub2AndGenerateBmp(ref arr);
            }

            if (verticalFilip)
            {
                VerticalFlip(ref arr);
            }

            return arr;
        }

        // Convert byte array to Structure
        public static Object ByteToStructure(byte[] data, Type type)
        {
            IntPtr buffer = Marshal.AllocHGlobal(data.Length);
            Marshal.Copy(data, 0, buffer, data.Length);
            Object obj = Marshal.PtrToStructure(buffer, type);
            Marshal.FreeHGlobal(buffer);

            // The length check comes after marshalling. A result whose marshalled size differs
            // from data.Length is discarded, and null is returned.
            if (Marshal.SizeOf(obj) != data.Length)
            {
                return null;
            }

            return obj;
        }

        // Convert Structure to byte array
        public static byte[] StructureToByte(Object obj)
        {
            int len = Marshal.SizeOf(obj);

            IntPtr intPtr = Marshal.AllocHGlobal(len);
            // fDeleteOld is false because the freshly allocated block holds no earlier structure
            // that would need freeing.
            Marshal.StructureToPtr(obj, intPtr, false);

            byte[] byteArray = new byte[len];
            Marshal.Copy(intPtr, byteArray, 0, len);
            Marshal.FreeHGlobal(intPtr);

            return byteArray;
        }

        /// <summary>
        /// Leaves a BMP as it is, replaces a trailer-marked YUV payload with a 24-bit BMP, and sets
        /// anything else to null.
        /// </summary>
        internal static void CheckYUVSub2AndGenerateBmp(ref byte[] tmp)
        {
            if (tmp == null)
            {
                return;
            }

            // The marker is the last two bytes. They follow a 54-byte header, which makes the tail
            // 56 bytes long.
            if (tmp[tmp.Length - 2] == 0x59 && tmp[tmp.Length - 1] == 0x55)
            {
                int tailer = tmp.Length - 56;
                // These are little-endian 32-bit values at header offsets 18 and 22. A top byte of
                // 128 or more wraps the int negative, and the check below rejects it.
                Int32 hDIB = (int)(tmp[tailer + 18] + tmp[tailer + 18 + 1] * 256 + tmp[tailer + 18 + 2] * 256 * 256 + tmp[tailer + 18 + 3] * 256 * 256 * 256);
                Int32 wDIB = (int)(tmp[tailer + 22] + tmp[tailer + 22 + 1] * 256 + tmp[tailer + 22 + 2] * 256 * 256 + tmp[tailer + 22 + 3] * 256 * 256 * 256);

                if (hDIB < 0 || hDIB > 720 || wDIB < 0 || wDIB > 960)
                {
                    tmp = null;
                    return;
                }

                // The buffer holds 54 header bytes plus 3 bytes per pixel with no row padding. For
                // example, hDIB 4 and wDIB 6 give 54 + 72 = 126 bytes.
                byte[] tmp2 = new byte[54 + hDIB * wDIB * 3];
                // hDIB is passed as targetW, so the output width is the value read at offset 18.
                RotateLeftYUVSub2toBMP24_PC(tmp, tmp2, hDIB, wDIB);
                tmp = tmp2;
                return;
            }
            else if (tmp[0] == 0x42 && tmp[1] == 0x4D)
            {
                return;
            }
            else
            {
                tmp = null;
            }
        }

        /// <summary>
        /// Reverses the row order in place, using the data offset, width, height and bit depth read
        /// little-endian from the header. Rows are taken as exactly wDIB * w_bytes bytes apart,
        /// with no padding.
        /// </summary>
        internal static void VerticalFlip(ref byte[] tmp)
        {
            if (tmp == null)
            {
                return;
            }

            int dataOffset = tmp[10] + tmp[11] * 256 + tmp[12] * 256 * 256 + tmp[13] * 256 * 256 * 256;
            Int32 wDIB = (int)(tmp[18] + tmp[19] * 256 + tmp[20] * 256 * 256 + tmp[21] * 256 * 256 * 256);
            Int32 hDIB = (int)(tmp[22] + tmp[23] * 256 + tmp[24] * 256 * 256 + tmp[25] * 256 * 256 * 256);

            UInt16 bpp = (UInt16)(tmp[28] + tmp[29] * 256);
            int w_bytes = (int)bpp / 8;

            // Row i is swapped with row hDIB - 1 - i. For hDIB 5, rows 0 and 4 swap, rows 1 and 3
            // swap, and row 2 stays in place.
            for (int i = 0; i < (hDIB / 2); i++)
            {
                for (int j = 0; j < wDIB * w_bytes; j++)
                {
                    byte t_b = tmp[dataOffset + j + (hDIB - i - 1) * (wDIB * w_bytes)];
                    tmp[dataOffset + j + (hDIB - i - 1) * (wDIB * w_bytes)] = tmp[dataOffset + j + i * (wDIB * w_bytes)];
                    tmp[dataOffset + j + i * (wDIB * w_bytes)] = t_b;
                }
            }
        }

        /// <summary>
        /// Converts packed YUV data, where two pixels share one pair of chroma samples, into a
        /// 24-bit BMP of targetW columns by targetH rows, turning source rows into output columns.
        /// The first pass fills even columns, and the second fills odd ones.
        /// </summary>
        public static bool RotateLeftYUVSub2toBMP24_PC(byte[] image, byte[] toBuffer, int targetW, int targetH)
        {
            if (image == null || toBuffer == null)
            {
                return false;
            }
            int BMPHEADER_SIZE = 54;

            // The header is copied from just after the first targetW * targetH bytes, which is
            // where the caller's tailer begins when the payload is exactly that long.
            int i = targetW * targetH;
            for (int j = 0; j < BMPHEADER_SIZE; j++)
            {
                toBuffer[j] = image[i + j];
            }

            int w = targetH;

            int i2;
            int Y;
            int x;
            int y;
            int i3;
            int i4;
            int i5;
            int i6;
            int R;
            int G;
            int B;
            int i7 = 3 * targetW;
            for (i2 = 0; i2 < targetW; i2 += 2)
            {
                i3 = i2 * w;
                for (i4 = 0; i4 < targetH; i4 += 2)
                {
                    i6 = i4;
                    i5 = i2;
                    // Source rows are 2 * targetH bytes, one for each even output column i2. Each
                    // 4-byte group holds chroma x, luma, chroma y and luma for two pixels.
                    int oldPosition = i3 + (i4 << 1);
                    Y = ((int)(image[(oldPosition + 1)]) & 255) - 16;
                    x = ((int)(image[oldPosition]) & 255) - 128;
                    y = ((int)(image[(oldPosition + 2)]) & 255) - 128;
                    // Fixed-point conversion: the >> 8 undoes the scaling by 256 and the + 128
                    // rounds. Each channel is then clamped to 0 to 255.
                    R = 298 * Y + 409 * y + 128 >> 8;
                    G = 298 * Y - 100 * x - 208 * y + 128 >> 8;
                    B = 298 * Y + 516 * x + 128 >> 8;
                    if (R < 0)
                    {
                        R = 0;
                    }
                    else if (R > 255)
                    {
                        R = 255;
                    }
                    if (G < 0)
                    {
                        G = 0;
                    }
                    else if (G > 255)
                    {
                        G = 255;
                    }
                    if (B < 0)
                    {
                        B = 0;
                    }
                    else if (B > 255)
                    {
                        B = 255;
                    }
                    // Channels are written in B, G, R order at row i4, column i2.
                    toBuffer[BMPHEADER_SIZE + i7 * i6 + i5 * 3] = (byte)B;
                    toBuffer[BMPHEADER_SIZE + i7 * i6 + i5 * 3 + 1] = (byte)G;
                    toBuffer[BMPHEADER_SIZE + i7 * i6 + i5 * 3 + 2] = (byte)R;

                    Y = ((int)(image[(oldPosition + 3)]) & 255) - 16;
                    R = 298 * Y + 409 * y + 128 >> 8;
                    G = 298 * Y - 100 * x - 208 * y + 128 >> 8;
                    B = 298 * Y + 516 * x + 128 >> 8;
                    if (R < 0)
                    {
                        R = 0;
                    }
                    else if (R > 255)
                    {
                        R = 255;
                    }
                    if (G < 0)
                    {
                        G = 0;
                    }
                    else if (G > 255)
                    {
                        G = 255;
                    }
                    if (B < 0)
                    {
                        B = 0;
                    }
                    else if (B > 255)
                    {
                        B = 255;
                    }
                    // Adding i7, one output row, places the second pixel directly below the first.
                    toBuffer[BMPHEADER_SIZE + i7 * i6 + i5 * 3 + i7] = (byte)B;
                    toBuffer[BMPHEADER_SIZE + i7 * i6 + i5 * 3 + i7 + 1] = (byte)G;
                    toBuffer[BMPHEADER_SIZE + i7 * i6 + i5 * 3 + i7 + 2] = (byte)R;
                }
            }
            // Fills each odd column with the per-channel average of its left and right neighbours.
            // Addition binds tighter than >>, so the sum is taken in int before halving and cannot
            // overflow a byte.
            for (i2 = 0; i2 < targetH; i2++)
            {
                i3 = i2 * i7;
                for (i4 = 1; i4 < targetW - 1; i4 += 2)
                {
                    i5 = i4 * 3;
                    toBuffer[(BMPHEADER_SIZE + i3 + i5)] = (byte)(toBuffer[(BMPHEADER_SIZE + i3 + i5 - 3)] + toBuffer[(BMPHEADER_SIZE + i3 + i5 + 3)] >> 1);
                    toBuffer[(BMPHEADER_SIZE + i3 + i5 + 1)] = (byte)(toBuffer[(BMPHEADER_SIZE + i3 + i5 - 2)] + toBuffer[(BMPHEADER_SIZE + i3 + i5 + 4)] >> 1);
                    toBuffer[(BMPHEADER_SIZE + i3 + i5 + 2)] = (byte)(toBuffer[(BMPHEADER_SIZE + i3 + i5 - 1)] + toBuffer[(BMPHEADER_SIZE + i3 + i5 + 5)] >> 1);
                }
                // With an even width, the last column has no right neighbour, so it copies the
                // column to its left.
                if (targetW % 2 == 0)
                {
                    i5 = (targetW - 1) * 3;
                    toBuffer[BMPHEADER_SIZE + i3 + i5] = toBuffer[(BMPHEADER_SIZE + i3 + i5 - 3)];
                    toBuffer[BMPHEADER_SIZE + i3 + i5 + 1] = toBuffer[(BMPHEADER_SIZE + i3 + i5 - 2)];
                    toBuffer[BMPHEADER_SIZE + i3 + i5 + 2] = toBuffer[(BMPHEADER_SIZE + i3 + i5 - 1)];
                }
            }
            return true;
        }
    }
}
