/*
 * Gives one access point to the calibration tables of a single database partition. Each of the 37
 * properties builds its table wrapper on first read, handing it the partition held since
 * construction, and then returns that same cached instance on every later read. Nothing is created
 * up front, so a caller pays only for the tables it touches. All wrappers share the one partition
 * object, so they see the same underlying items. The only state here is that partition and the
 * cache fields, which stay null until their property is read.
 */
using Types;

namespace Garteno.DataSchema.Calibration {

  /// <summary>
  /// A Calibration is tied to one partition for its whole life. To work against another partition,
  /// create another Calibration rather than reusing its cached wrappers, which keep the partition
  /// they were built with.
  /// </summary>
  public class Calibration {

    /// <summary>
    /// Set only by the constructor and passed unchanged to every wrapper. No null check happens
    /// here, so a null partition is not caught at this point.
    /// </summary>
    private IdbPartition _partition;

    public Calibration(IdbPartition partition) {
      // Storing the partition is the only work done on construction; no item is read until a
      // property is used.
      _partition = partition;
    }

    /// <summary>
    /// Cache for the lazily built wrapper; null means the property has not been read yet.
    /// </summary>
    DSDBM_CAL_TRANSMITTER_POWER_LEVELS _DSDBM_CAL_TRANSMITTER_POWER_LEVELS;
    public DSDBM_CAL_TRANSMITTER_POWER_LEVELS DSDBM_CAL_TRANSMITTER_POWER_LEVELS {
      get {
        // The first read builds the wrapper. For this table its constructor already queries the
        // partition: it checks that item 40 exists, and if so loads it, creates a row object for
        // each existing record, subscribes to the item's record-count changes, and then resolves
        // its two fields by name.
        if (_DSDBM_CAL_TRANSMITTER_POWER_LEVELS == null)
          _DSDBM_CAL_TRANSMITTER_POWER_LEVELS = new DSDBM_CAL_TRANSMITTER_POWER_LEVELS(_partition);
        // Later reads return the same instance, so its row list and field lookups are reused
        // rather than rebuilt.
        return _DSDBM_CAL_TRANSMITTER_POWER_LEVELS;
      }
    }

    /// <summary>
    /// The remaining properties follow the pattern of the first: a private cache field, a null
    /// check, construction from _partition, and return of the cached wrapper. What each wrapper
    /// loads at construction is decided by its own class.
    /// </summary>
    DSDBM_CAL_TRANSMITTER _DSDBM_CAL_TRANSMITTER;
    public DSDBM_CAL_TRANSMITTER DSDBM_CAL_TRANSMITTER {
      get {
        if (_DSDBM_CAL_TRANSMITTER == null)
          _DSDBM_CAL_TRANSMITTER = new DSDBM_CAL_TRANSMITTER(_partition);
        return _DSDBM_CAL_TRANSMITTER;
      }
    }

    DSDBM_CAL_RECEIVER _DSDBM_CAL_RECEIVER;
    public DSDBM_CAL_RECEIVER DSDBM_CAL_RECEIVER {
      get {
        // Reading this property on one Calibration and the same property on another yields two
        // distinct wrappers over the same partition, each with its own row list.
        if (_DSDBM_CAL_RECEIVER == null)
          _DSDBM_CAL_RECEIVER = new DSDBM_CAL_RECEIVER(_partition);
        return _DSDBM_CAL_RECEIVER;
      }
    }

    DSDBM_CAL_FREQUENCY_GENERATION _DSDBM_CAL_FREQUENCY_GENERATION;
    public DSDBM_CAL_FREQUENCY_GENERATION DSDBM_CAL_FREQUENCY_GENERATION {
      get {
        if (_DSDBM_CAL_FREQUENCY_GENERATION == null)
          _DSDBM_CAL_FREQUENCY_GENERATION = new DSDBM_CAL_FREQUENCY_GENERATION(_partition);
        return _DSDBM_CAL_FREQUENCY_GENERATION;
      }
    }

    DSDBM_CAL_BANDWIDTH _DSDBM_CAL_BANDWIDTH;
    public DSDBM_CAL_BANDWIDTH DSDBM_CAL_BANDWIDTH {
      get {
        if (_DSDBM_CAL_BANDWIDTH == null)
          _DSDBM_CAL_BANDWIDTH = new DSDBM_CAL_BANDWIDTH(_partition);
        return _DSDBM_CAL_BANDWIDTH;
      }
    }

    /// <summary>
    /// None of these getters take arguments or use _partition beyond passing it to a constructor;
    /// all partition access happens inside the wrapper classes.
    /// </summary>
    DSDBM_CAL_SIGNALLING _DSDBM_CAL_SIGNALLING;
    public DSDBM_CAL_SIGNALLING DSDBM_CAL_SIGNALLING {
      get {
        if (_DSDBM_CAL_SIGNALLING == null)
          _DSDBM_CAL_SIGNALLING = new DSDBM_CAL_SIGNALLING(_partition);
        return _DSDBM_CAL_SIGNALLING;
      }
    }

    DSDBM_CAL_BIRDIE _DSDBM_CAL_BIRDIE;
    public DSDBM_CAL_BIRDIE DSDBM_CAL_BIRDIE {
      get {
        if (_DSDBM_CAL_BIRDIE == null)
          _DSDBM_CAL_BIRDIE = new DSDBM_CAL_BIRDIE(_partition);
        return _DSDBM_CAL_BIRDIE;
      }
    }

    DSDBM_CAL_AUDIO _DSDBM_CAL_AUDIO;
    public DSDBM_CAL_AUDIO DSDBM_CAL_AUDIO {
      get {
        if (_DSDBM_CAL_AUDIO == null)
          _DSDBM_CAL_AUDIO = new DSDBM_CAL_AUDIO(_partition);
        return _DSDBM_CAL_AUDIO;
      }
    }

    /// <summary>
    /// Ten numbered PCA item wrappers follow, 1090 through 1099. The number is part of each type
    /// name and is not used by this class for any lookup.
    /// </summary>
    DSDBM_PCA_ITEM_1090 _DSDBM_PCA_ITEM_1090;
    public DSDBM_PCA_ITEM_1090 DSDBM_PCA_ITEM_1090 {
      get {
        if (_DSDBM_PCA_ITEM_1090 == null)
          _DSDBM_PCA_ITEM_1090 = new DSDBM_PCA_ITEM_1090(_partition);
        return _DSDBM_PCA_ITEM_1090;
      }
    }

    DSDBM_PCA_ITEM_1091 _DSDBM_PCA_ITEM_1091;
    public DSDBM_PCA_ITEM_1091 DSDBM_PCA_ITEM_1091 {
      get {
        if (_DSDBM_PCA_ITEM_1091 == null)
          _DSDBM_PCA_ITEM_1091 = new DSDBM_PCA_ITEM_1091(_partition);
        return _DSDBM_PCA_ITEM_1091;
      }
    }

    DSDBM_PCA_ITEM_1092 _DSDBM_PCA_ITEM_1092;
    public DSDBM_PCA_ITEM_1092 DSDBM_PCA_ITEM_1092 {
      get {
        if (_DSDBM_PCA_ITEM_1092 == null)
          _DSDBM_PCA_ITEM_1092 = new DSDBM_PCA_ITEM_1092(_partition);
        return _DSDBM_PCA_ITEM_1092;
      }
    }

    DSDBM_PCA_ITEM_1093 _DSDBM_PCA_ITEM_1093;
    public DSDBM_PCA_ITEM_1093 DSDBM_PCA_ITEM_1093 {
      get {
        if (_DSDBM_PCA_ITEM_1093 == null)
          _DSDBM_PCA_ITEM_1093 = new DSDBM_PCA_ITEM_1093(_partition);
        return _DSDBM_PCA_ITEM_1093;
      }
    }

    DSDBM_PCA_ITEM_1094 _DSDBM_PCA_ITEM_1094;
    public DSDBM_PCA_ITEM_1094 DSDBM_PCA_ITEM_1094 {
      get {
        if (_DSDBM_PCA_ITEM_1094 == null)
          _DSDBM_PCA_ITEM_1094 = new DSDBM_PCA_ITEM_1094(_partition);
        return _DSDBM_PCA_ITEM_1094;
      }
    }

    DSDBM_PCA_ITEM_1095 _DSDBM_PCA_ITEM_1095;
    public DSDBM_PCA_ITEM_1095 DSDBM_PCA_ITEM_1095 {
      get {
        if (_DSDBM_PCA_ITEM_1095 == null)
          _DSDBM_PCA_ITEM_1095 = new DSDBM_PCA_ITEM_1095(_partition);
        return _DSDBM_PCA_ITEM_1095;
      }
    }

    DSDBM_PCA_ITEM_1096 _DSDBM_PCA_ITEM_1096;
    public DSDBM_PCA_ITEM_1096 DSDBM_PCA_ITEM_1096 {
      get {
        if (_DSDBM_PCA_ITEM_1096 == null)
          _DSDBM_PCA_ITEM_1096 = new DSDBM_PCA_ITEM_1096(_partition);
        return _DSDBM_PCA_ITEM_1096;
      }
    }

    DSDBM_PCA_ITEM_1097 _DSDBM_PCA_ITEM_1097;
    public DSDBM_PCA_ITEM_1097 DSDBM_PCA_ITEM_1097 {
      get {
        if (_DSDBM_PCA_ITEM_1097 == null)
          _DSDBM_PCA_ITEM_1097 = new DSDBM_PCA_ITEM_1097(_partition);
        return _DSDBM_PCA_ITEM_1097;
      }
    }

    DSDBM_PCA_ITEM_1098 _DSDBM_PCA_ITEM_1098;
    public DSDBM_PCA_ITEM_1098 DSDBM_PCA_ITEM_1098 {
      get {
        if (_DSDBM_PCA_ITEM_1098 == null)
          _DSDBM_PCA_ITEM_1098 = new DSDBM_PCA_ITEM_1098(_partition);
        return _DSDBM_PCA_ITEM_1098;
      }
    }

    DSDBM_PCA_ITEM_1099 _DSDBM_PCA_ITEM_1099;
    public DSDBM_PCA_ITEM_1099 DSDBM_PCA_ITEM_1099 {
      get {
        if (_DSDBM_PCA_ITEM_1099 == null)
          _DSDBM_PCA_ITEM_1099 = new DSDBM_PCA_ITEM_1099(_partition);
        return _DSDBM_PCA_ITEM_1099;
      }
    }

    /// <summary>
    /// The numbering continues with a second run, 1200 through 1211: twelve wrappers in the same
    /// lazy form.
    /// </summary>
    DSDBM_PCA_ITEM_1200 _DSDBM_PCA_ITEM_1200;
    public DSDBM_PCA_ITEM_1200 DSDBM_PCA_ITEM_1200 {
      get {
        if (_DSDBM_PCA_ITEM_1200 == null)
          _DSDBM_PCA_ITEM_1200 = new DSDBM_PCA_ITEM_1200(_partition);
        return _DSDBM_PCA_ITEM_1200;
      }
    }

    DSDBM_PCA_ITEM_1201 _DSDBM_PCA_ITEM_1201;
    public DSDBM_PCA_ITEM_1201 DSDBM_PCA_ITEM_1201 {
      get {
        if (_DSDBM_PCA_ITEM_1201 == null)
          _DSDBM_PCA_ITEM_1201 = new DSDBM_PCA_ITEM_1201(_partition);
        return _DSDBM_PCA_ITEM_1201;
      }
    }

    DSDBM_PCA_ITEM_1202 _DSDBM_PCA_ITEM_1202;
    public DSDBM_PCA_ITEM_1202 DSDBM_PCA_ITEM_1202 {
      get {
        if (_DSDBM_PCA_ITEM_1202 == null)
          _DSDBM_PCA_ITEM_1202 = new DSDBM_PCA_ITEM_1202(_partition);
        return _DSDBM_PCA_ITEM_1202;
      }
    }

    DSDBM_PCA_ITEM_1203 _DSDBM_PCA_ITEM_1203;
    public DSDBM_PCA_ITEM_1203 DSDBM_PCA_ITEM_1203 {
      get {
        if (_DSDBM_PCA_ITEM_1203 == null)
          _DSDBM_PCA_ITEM_1203 = new DSDBM_PCA_ITEM_1203(_partition);
        return _DSDBM_PCA_ITEM_1203;
      }
    }

    DSDBM_PCA_ITEM_1204 _DSDBM_PCA_ITEM_1204;
    public DSDBM_PCA_ITEM_1204 DSDBM_PCA_ITEM_1204 {
      get {
        if (_DSDBM_PCA_ITEM_1204 == null)
          _DSDBM_PCA_ITEM_1204 = new DSDBM_PCA_ITEM_1204(_partition);
        return _DSDBM_PCA_ITEM_1204;
      }
    }

    DSDBM_PCA_ITEM_1205 _DSDBM_PCA_ITEM_1205;
    public DSDBM_PCA_ITEM_1205 DSDBM_PCA_ITEM_1205 {
      get {
        if (_DSDBM_PCA_ITEM_1205 == null)
          _DSDBM_PCA_ITEM_1205 = new DSDBM_PCA_ITEM_1205(_partition);
        return _DSDBM_PCA_ITEM_1205;
      }
    }

    DSDBM_PCA_ITEM_1206 _DSDBM_PCA_ITEM_1206;
    public DSDBM_PCA_ITEM_1206 DSDBM_PCA_ITEM_1206 {
      get {
        if (_DSDBM_PCA_ITEM_1206 == null)
          _DSDBM_PCA_ITEM_1206 = new DSDBM_PCA_ITEM_1206(_partition);
        return _DSDBM_PCA_ITEM_1206;
      }
    }

    DSDBM_PCA_ITEM_1207 _DSDBM_PCA_ITEM_1207;
    public DSDBM_PCA_ITEM_1207 DSDBM_PCA_ITEM_1207 {
      get {
        if (_DSDBM_PCA_ITEM_1207 == null)
          _DSDBM_PCA_ITEM_1207 = new DSDBM_PCA_ITEM_1207(_partition);
        return _DSDBM_PCA_ITEM_1207;
      }
    }

    DSDBM_PCA_ITEM_1208 _DSDBM_PCA_ITEM_1208;
    public DSDBM_PCA_ITEM_1208 DSDBM_PCA_ITEM_1208 {
      get {
        if (_DSDBM_PCA_ITEM_1208 == null)
          _DSDBM_PCA_ITEM_1208 = new DSDBM_PCA_ITEM_1208(_partition);
        return _DSDBM_PCA_ITEM_1208;
      }
    }

    DSDBM_PCA_ITEM_1209 _DSDBM_PCA_ITEM_1209;
    public DSDBM_PCA_ITEM_1209 DSDBM_PCA_ITEM_1209 {
      get {
        if (_DSDBM_PCA_ITEM_1209 == null)
          _DSDBM_PCA_ITEM_1209 = new DSDBM_PCA_ITEM_1209(_partition);
        return _DSDBM_PCA_ITEM_1209;
      }
    }

    DSDBM_PCA_ITEM_1210 _DSDBM_PCA_ITEM_1210;
    public DSDBM_PCA_ITEM_1210 DSDBM_PCA_ITEM_1210 {
      get {
        if (_DSDBM_PCA_ITEM_1210 == null)
          _DSDBM_PCA_ITEM_1210 = new DSDBM_PCA_ITEM_1210(_partition);
        return _DSDBM_PCA_ITEM_1210;
      }
    }

    DSDBM_PCA_ITEM_1211 _DSDBM_PCA_ITEM_1211;
    public DSDBM_PCA_ITEM_1211 DSDBM_PCA_ITEM_1211 {
      get {
        if (_DSDBM_PCA_ITEM_1211 == null)
          _DSDBM_PCA_ITEM_1211 = new DSDBM_PCA_ITEM_1211(_partition);
        return _DSDBM_PCA_ITEM_1211;
      }
    }

    /// <summary>
    /// The association wrapper and the ramp profiles wrapper below are separate caches; reading one
    /// does not build the other.
    /// </summary>
    DSDBM_CAL_RAMP_PROFILES_ASSOCIATION _DSDBM_CAL_RAMP_PROFILES_ASSOCIATION;
    public DSDBM_CAL_RAMP_PROFILES_ASSOCIATION DSDBM_CAL_RAMP_PROFILES_ASSOCIATION {
      get {
        if (_DSDBM_CAL_RAMP_PROFILES_ASSOCIATION == null)
          _DSDBM_CAL_RAMP_PROFILES_ASSOCIATION = new DSDBM_CAL_RAMP_PROFILES_ASSOCIATION(_partition);
        return _DSDBM_CAL_RAMP_PROFILES_ASSOCIATION;
      }
    }

    DSDBM_CAL_RAMP_PROFILES _DSDBM_CAL_RAMP_PROFILES;
    public DSDBM_CAL_RAMP_PROFILES DSDBM_CAL_RAMP_PROFILES {
      get {
        if (_DSDBM_CAL_RAMP_PROFILES == null)
          _DSDBM_CAL_RAMP_PROFILES = new DSDBM_CAL_RAMP_PROFILES(_partition);
        return _DSDBM_CAL_RAMP_PROFILES;
      }
    }

    DSDBM_CAL_ADC _DSDBM_CAL_ADC;
    public DSDBM_CAL_ADC DSDBM_CAL_ADC {
      get {
        if (_DSDBM_CAL_ADC == null)
          _DSDBM_CAL_ADC = new DSDBM_CAL_ADC(_partition);
        return _DSDBM_CAL_ADC;
      }
    }

    DSDBM_CAL_DIGITAL_BAND_INFO _DSDBM_CAL_DIGITAL_BAND_INFO;
    public DSDBM_CAL_DIGITAL_BAND_INFO DSDBM_CAL_DIGITAL_BAND_INFO {
      get {
        if (_DSDBM_CAL_DIGITAL_BAND_INFO == null)
          _DSDBM_CAL_DIGITAL_BAND_INFO = new DSDBM_CAL_DIGITAL_BAND_INFO(_partition);
        return _DSDBM_CAL_DIGITAL_BAND_INFO;
      }
    }

    /// <summary>
    /// Like the others, a wrapper built here is held until the Calibration itself is discarded;
    /// nothing here releases it.
    /// </summary>
    DSDBM_VIRTUAL_ADC_INSTRUCTIONS _DSDBM_VIRTUAL_ADC_INSTRUCTIONS;
    public DSDBM_VIRTUAL_ADC_INSTRUCTIONS DSDBM_VIRTUAL_ADC_INSTRUCTIONS {
      get {
        if (_DSDBM_VIRTUAL_ADC_INSTRUCTIONS == null)
          _DSDBM_VIRTUAL_ADC_INSTRUCTIONS = new DSDBM_VIRTUAL_ADC_INSTRUCTIONS(_partition);
        return _DSDBM_VIRTUAL_ADC_INSTRUCTIONS;
      }
    }

    DSDBM_CAL_AD6521 _DSDBM_CAL_AD6521;
    public DSDBM_CAL_AD6521 DSDBM_CAL_AD6521 {
      get {
        if (_DSDBM_CAL_AD6521 == null)
          _DSDBM_CAL_AD6521 = new DSDBM_CAL_AD6521(_partition);
        return _DSDBM_CAL_AD6521;
      }
    }

    /// <summary>
    /// This is the last wrapper in the class. Adding a new table means adding a cache field and a
    /// getter of the same shape, constructed with _partition.
    /// </summary>
    DSDBM_CAL_MANDOWN _DSDBM_CAL_MANDOWN;
    public DSDBM_CAL_MANDOWN DSDBM_CAL_MANDOWN {
      get {
        if (_DSDBM_CAL_MANDOWN == null)
          _DSDBM_CAL_MANDOWN = new DSDBM_CAL_MANDOWN(_partition);
        // The cache is never cleared or replaced, so a wrapper keeps what its constructor found.
        // For the transmitter power levels table, fields that resolved to null because item 40 was
        // missing stay null even if the item appears later.
        return _DSDBM_CAL_MANDOWN;
      }
    }

  }
}
