/*
 * Serializable record pairing an RGS code with a bridge code, plus a flag defaulting to false.
 */
using System;

namespace BB_Library
{
    [Serializable]
    public class RgsCodeBridgeCodeMapping
    {

        public string RgsCode { get; set; }
        public string BridgeCode { get; set; }

        public bool IsAlwaysOriginalBridgeCode { get; set; } = false;

    }
}
