namespace MapPoint {
    
    // The map control's types that the declarations here name and no file holds. Nothing calls
    // them: the COM server they stand for can't be had on this machine, so they carry no members.
    
    public interface Application {
    }
    
    public interface Map {
    }
    
    public interface Location {
    }
    
    public interface DataSet {
    }
    
    public interface Route {
    }
    
    public interface Fields {
    }
    
    public interface Hyperlink {
    }
    
    public interface Directions {
    }
    
    public interface Toolbar {
    }
    
    public interface IMappointCtrl {
    }
    
    public interface MappointControl {
    }
    
    public interface _IMappointCtrlEvents_Event {
    }
    
    public enum GeoPaperSize {
    }
    
    public enum GeoPageBreakFrequency {
    }
    
    public enum GeoTriState {
    }
    
    public enum GeoBalloonState {
    }
    
    public enum GeoMatchingMethod {
    }
    
    public enum GeoOrderCmd {
    }
    
    public enum GeoSegmentPreferences {
    }
    
    public enum GeoWaypointType {
    }
}
