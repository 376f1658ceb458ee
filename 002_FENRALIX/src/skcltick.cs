/*
 * Defines fixed integer codes and no logic. One enum picks a semaphore kind, three number the
 * variables that can be read as numbers, dates or text, one holds combinable open flags, and one
 * picks file or registry storage. Callers pass these as plain integers, so each member's value
 * must stay as declared.
 */
using System;
using System.Security;

namespace FENRALIX
{
    //-----------------------------------------------------------------------
    // C Data Type Declarations
    //-----------------------------------------------------------------------
    public enum SKSEMTYPES
    {
        /// <summary>
        /// SEMFILE is 0, the enum default, so an unset SKSEMTYPES field reads as SEMFILE.
        /// </summary>
        SEMFILE  = 0,
        SEMTCPIP = 1
    }

    /// <summary>
    /// Only the first member is numbered and the rest count up by one, so SK_VAR_EXP_COUNT is 2 and
    /// SK_VAR_CUSTOMERID is 29. Inserting a member mid-list would shift every later code.
    /// </summary>
    public enum SKGETVARNUM
    {
        SK_VAR_SERIAL_NUM = 1,
        SK_VAR_EXP_COUNT,
        SK_VAR_EXP_LIMIT,
        SK_VAR_LAN_COUNT,
        SK_VAR_LAN_LIMIT,
        SK_VAR_INSTALL_COUNT,
        SK_VAR_INSTALL_LIMIT,
        SK_VAR_AUTHORIZED_COMPS,
        SK_VAR_UDEF_NUM_1,
        SK_VAR_UDEF_NUM_2,
        SK_VAR_UDEF_NUM_3,
        SK_VAR_UDEF_NUM_4,
        SK_VAR_UDEF_NUM_5,
        SK_VAR_LF_CHECKSUM,
        SK_VAR_EZTRIAL_SOFT_BINDING,
        SK_VAR_EZTRIAL_HARD_BINDING,
        SK_VAR_EZTRIAL_COMPNO_THRESHOLD,
        SK_VAR_EZTRIAL_CONVERT_COPIES,
        SK_VAR_EZTRIAL_UPDATE_LAST_TIME,
        SK_VAR_EZTRIAL_COMPNO_ALGORITHMS,
        SK_VAR_EZTRIAL_FILE_VERSION,
        SK_VAR_EZTRIG_FLAGS,
        SK_VAR_EZTRIG_COMPNO_ALGORITHMS,
        SK_VAR_EZTRIG_SEED,
        SK_VAR_EZTRIG_REGKEY2SEED,
        SK_VAR_EZTRIAL_DAYS_TO_RUN,
        SK_VAR_EZTRIAL_TIMES_TO_RUN,
        SK_VAR_LICENSEID,
        SK_VAR_CUSTOMERID
    };  // End of SKGETVARNUM enum.

    /// <summary>
    /// Numbering starts at 1, so SK_VAR_UDEF_DATE_5 is 9, and default(SKGETVARDATE), which is 0,
    /// matches no member.
    /// </summary>
    public enum SKGETVARDATE
    {
        SK_VAR_EXP_DATE_SOFT = 1,
        SK_VAR_EXP_DATE_HARD,
        SK_VAR_LAST_DATE,
        SK_VAR_LAST_TIME,
        SK_VAR_UDEF_DATE_1,
        SK_VAR_UDEF_DATE_2,
        SK_VAR_UDEF_DATE_3,
        SK_VAR_UDEF_DATE_4,
        SK_VAR_UDEF_DATE_5
    };  // End of SKGETVARDATE enum.

    /// <summary>
    /// With implicit numbering from 1, SK_VAR_LICENSEPW comes out as 33.
    /// </summary>
    public enum SKGETVARCHAR
    {
        SK_VAR_COMPANY = 1,
        SK_VAR_NAME,
        SK_VAR_ADDRESS1,
        SK_VAR_ADDRESS2,
        SK_VAR_ADDRESS3,
        SK_VAR_PHONE1,
        SK_VAR_PHONE2,
        SK_VAR_SERIAL_TEXT,
        SK_VAR_EXPIRE_TYPE,
        SK_VAR_UDEF_CHAR_1,
        SK_VAR_UDEF_CHAR_2,
        SK_VAR_UDEF_CHAR_3,
        SK_VAR_UDEF_CHAR_4,
        SK_VAR_UDEF_CHAR_5,
        SK_VAR_UDEF_CHAR_6,
        SK_VAR_UDEF_CHAR_7,
        SK_VAR_UDEF_CHAR_8,
        SK_VAR_UDEF_CHAR_9,
        SK_VAR_UDEF_CHAR_10,
        SK_VAR_EZTRIAL_COMPNO_DRIVE,
        SK_VAR_EZTRIAL_SYSDIR_FILENAME,
        SK_VAR_EZTRIG_COMPNO_DRIVE,
        SK_VAR_EZTRIAL_REG_ALIAS1,
        SK_VAR_EZTRIAL_REG_ALIAS2,
        SK_VAR_EZTRIG_DLG_LABELS,
        SK_VAR_AUTOCL_PROXY_ADDR,
        SK_VAR_AUTOCL_URL_VISIT,
        SK_VAR_AUTOCL_URL_BUYNOW,
        SK_VAR_AUTOCL_URL_UNLOCK,
        SK_VAR_AUTOCL_URL_REGISTER,
        SK_VAR_EZTRIAL_COMPNO_FILE,
        SK_VAR_EZTRIG_COMPNO_FILE,
        SK_VAR_LICENSEPW
    };  // End of SKGETVARCHAR enum.

    public enum SKLFOPENFLAGS
    {
        /// <summary>
        /// Each nonzero value is a distinct bit, so flags combine with bitwise OR; CREATE_HIDDEN |
        /// CREATE_SYSTEM gives 6, and CREATE_NORMAL adds nothing to a combination.
        /// </summary>
        CREATE_NORMAL  = 0,
        CREATE_RDONLY  = 1,
        CREATE_HIDDEN  = 2,
        CREATE_SYSTEM  = 4,
        CREATE_MISSING = 8,
        LFOPEN_NOCACHE = 32
    };  // End of SKLFOPENFLAGS enum.

    /// <summary>
    /// REGISTRY follows FILE as 2, and 0 names no member.
    /// </summary>
    public enum SKLFTYPES
    {
        FILE = 1,
        REGISTRY
    };  // End of SKLFTYPES enum.
} // End of FENRALIX namespace.
